Imports System.Diagnostics
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI

Namespace ASP
''' <summary>
''' ASP.NET creates this type for ~/Paginas/pgLogout.aspx; everything except the markup setup comes
''' from Paginas_pgLogout.
''' </summary>
<CompilerGlobalScope()>
Public Class paginas_pglogout_aspx
    Inherits Global.Paginas_pgLogout

    <DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        ' The app-relative path makes relative URLs resolve against ~/Paginas/.
        Me.AppRelativeVirtualPath = "~/Paginas/pgLogout.aspx"
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            ' False turns off ASP.NET's binding of Page_ methods by name, so only handlers wired
            ' explicitly run.
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Dim parser As IParserAccessor = Me
        ' The markup adds one empty literal as the page's only parsed child.
        parser.AddParsedSubObject(New LiteralControl(""))
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1605729213
    End Function
End Class
End Namespace
