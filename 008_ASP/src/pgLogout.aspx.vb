Imports System.Web.SessionState

Public Class Paginas_pgLogout
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Ends the session and returns to the login.
        Session.Abandon()
        Response.Redirect("pgLogin.aspx")
    End Sub
End Class
