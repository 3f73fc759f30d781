' Master page that sends users without a UsuarioID in session to the login page, titles each page
' from the session's TipoSistema, and shows a special logo when its image file exists. It also
' makes ASP.NET treat Safari and WebKit browsers as uplevel clients.
Imports System.Web.UI.HtmlControls
Imports System.Web.UI
Imports System.Web

Public Partial Class Paginas_MasterPage
    Inherits System.Web.UI.MasterPage

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return Context.Profile
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    ''' <summary>
    ''' Runs for every child control added, so the user-agent check repeats each time.
    ''' </summary>
    Protected Overrides Sub AddedControl(ByVal control As Control, ByVal index As Integer)
        ' Tratamento para os browsers Safari e Chrome que usam WebKit
        ' A request may come without a User-Agent header.
        If Request.UserAgent IsNot Nothing AndAlso ((Request.UserAgent.ToUpper.Contains("SAFARI")) Or (Request.UserAgent.ToUpper.Contains("APPLEWEBKIT"))) Then
            Page.ClientTarget = "uplevel"
        End If

        MyBase.AddedControl(control, index)
    End Sub

    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init

        ' pgErro.aspx is exempt, matched by file name ignoring case, so the error page still shows
        ' without a login.
        If Session("UsuarioID") = Nothing And (Not String.Equals(System.IO.Path.GetFileName(Request.FilePath), "pgErro.aspx", StringComparison.OrdinalIgnoreCase)) Then
            Response.Redirect("pgLogin.aspx")
        End If

        Dim tipoSis As String = Session("TipoSistema")
        If Not String.IsNullOrEmpty(tipoSis) Then
            ' The comparison is in upper case, so that value in any casing keeps the page's own
            ' title.
            If tipoSis.ToUpper() <> "PONTO GALNELIA 4" Then
                Page.Title = tipoSis & " - Módulo Web"
            End If
        End If

        ' The file is looked up under the parent of the current folder, the same place the
        ' relative ../Imagens URL below points to.
        If System.IO.File.Exists(Me.Server.MapPath("..\") & "\Imagens\" & "master_logo_especial.jpg") Then
            Me.divLogo.Style.Item("background-image") = "url('../Imagens/master_logo_especial.jpg');"
        End If
    End Sub
End Class
