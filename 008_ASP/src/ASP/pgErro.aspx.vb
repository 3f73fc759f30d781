' Builds the server error page inside a master page, with a title, a caption, an empty error label
' and a link that posts to the logout page. The constructor records the page's file dependencies
' once per type in shared fields. FrameworkInitialize then builds the control tree, attaches those
' dependencies and turns on request validation. The tree registers one template for each of the
' master's "head" and "ContentPlaceHolder1" regions. The body template mixes literal HTML with
' controls made by per-control builder methods.
Imports System.Diagnostics
Imports System.Drawing
Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP
<CompilerGlobalScope()>
Public Class paginas_pgerro_aspx
    Inherits Global.Paginas_pgErro

    ''' <summary>
    ''' Shared by every instance, so the dependency list is built only by the first constructor call
    ''' in the application domain.
    ''' </summary>
    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/Paginas/pgErro.aspx"
        If Not __initialized Then
            ' A VB upper bound of 5 gives six slots, indexes 0 through 5, one for each file below.
            Dim dependencies(5) As String
            dependencies(0) = "~/Paginas/pgErro.aspx"
            dependencies(1) = "~/Paginas/MasterPage.master"
            dependencies(2) = "~/Paginas/MasterPage.master.vb"
            dependencies(3) = "~/Paginas/Menu.ascx"
            dependencies(4) = "~/Paginas/Menu.ascx.vb"
            dependencies(5) = "~/Paginas/pgErro.aspx.vb"
            __fileDependencies = GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        ' ASP.NET reads this value in seconds.
        Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' With False, handlers such as Page_Load are not wired up by name and must be attached
    ''' explicitly.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <DebuggerNonUserCode()>
    Private Sub __BuildControlContentHead(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
    End Sub

    ''' <summary>
    ''' Each builder stores the new control in the page's matching field before configuring it, so
    ''' code-behind can reach it through that field.
    ''' </summary>
    <DebuggerNonUserCode()>
    Private Function __BuildControllblTitulo() As Label
        Dim ctrl As New Label()
        lblTitulo = ctrl
        ctrl.TemplateControl = Me
        ' The theme skin is applied before the properties below, so the explicit CssClass and Text
        ' set afterwards take precedence over skin values.
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblTitulo"
        ctrl.Text = "Erro no Servidor"
        ctrl.CssClass = "PaginasTitulo"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel1() As Label
        Dim ctrl As New Label()
        Label1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label1"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Text = "Ocorreu o seguinte erro:"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblErro() As Label
        ' Unlike the other labels, this one gets no Text here, so it renders empty unless
        ' something assigns a message later.
        Dim ctrl As New Label()
        lblErro = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblErro"
        ctrl.CssClass = "PaginasLabel"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllnkLogin() As LinkButton
        Dim ctrl As New LinkButton()
        lnkLogin = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkLogin"
        ctrl.CssClass = "GridHyperlink"
        ctrl.ForeColor = Color.Blue
        ctrl.Font.Underline = True
        ctrl.Text = "Clique aqui para refazer o login"
        ' Clicking posts the form cross-page to the logout page instead of back to this one.
        ctrl.PostBackUrl = "~/Paginas/pgLogout.aspx"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlContentBody(ByVal __ctrl As Control)
        Dim titleLabel, captionLabel, errorLabel As Label
        Dim loginLink As LinkButton
        Dim parser As IParserAccessor = __ctrl
        ' Literals and controls are added in document order, and that order is the order in which
        ' they render.
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "        <div id=""titulo"" style=""height:50px; margin:0px auto 0px 0px; overflow:hidden; width:100%;"">" & vbCrLf & "            "))
        titleLabel = __BuildControllblTitulo()
        parser.AddParsedSubObject(titleLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""width:100%; height:100px;"">" & vbCrLf & "            "))
        captionLabel = __BuildControlLabel1()
        parser.AddParsedSubObject(captionLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <br />" & vbCrLf & "            "))
        errorLabel = __BuildControllblErro()
        parser.AddParsedSubObject(errorLabel)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""width:100%; height:100px;"">" & vbCrLf & "            "))
        loginLink = __BuildControllnkLogin()
        parser.AddParsedSubObject(loginLink)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgerro_aspx)
        __ctrl.Title = "Erro"
        __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
        __ctrl.EnableEventValidation = False
        __ctrl.Theme = "padrao"
        __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
        InitializeCulture()
        ' The placeholder IDs must match the content regions declared in MasterPage.master, or the
        ' content has nowhere to go.
        AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContentHead)))
        AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContentBody)))
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
    End Sub

    <DebuggerNonUserCode()>
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        AddWrappedFileDependencies(__fileDependencies)
        ' Marks the request collections for validation, which runs lazily when they are first
        ' read.
        Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        ' A fixed constant rather than one computed from the type at runtime.
        Return 1605729212
    End Function

    <DebuggerNonUserCode()>
    Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
        ' Delegates straight to the base page pipeline.
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
