' Error page that takes the message from the msg query-string value and shows it, HTML-encoded, in
' a label next to a login link.
Imports System.Web
Imports System.Web.Profile
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class Paginas_pgErro
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    Protected WithEvents lblTitulo As Label
    Protected WithEvents Label1 As Label
    Protected WithEvents lblErro As Label
    Protected WithEvents lnkLogin As LinkButton

    Protected ReadOnly Property Profile() As DefaultProfile
        Get
            Return CType(Me.Context.Profile, DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As HttpApplication
        Get
            Return Me.Context.ApplicationInstance
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Encoding makes any markup in the message display as text instead of being rendered; when
        ' msg is absent the label comes out empty.
        lblErro.Text = HttpUtility.HtmlEncode(Page.Request.QueryString("msg"))
    End Sub
End Class
