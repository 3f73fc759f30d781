' Code-behind for a page whose shared behaviour comes from PaginaPadrao; it declares only a title
' label and typed shortcuts to the current request's profile and application instance.
Imports System.Web
Imports System.Web.Profile
Imports System.Web.SessionState
Imports System.Web.UI.WebControls

Public Class Paginas_pgCalculadora
    Inherits PaginaPadrao
    Implements IRequiresSessionState

    Protected WithEvents lblTitulo As Label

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
End Class
