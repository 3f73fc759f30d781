Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class paginas_pgalterarfiltro_aspx
        Inherits Global.Paginas_pgAlterarFiltro

        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgAlterarFiltro.aspx"
            If Not __initialized Then
                Dim dependencies(5) As String
                dependencies(0) = "~/Paginas/pgAlterarFiltro.aspx"
                dependencies(1) = "~/Paginas/MasterPage.master"
                dependencies(2) = "~/Paginas/MasterPage.master.vb"
                dependencies(3) = "~/Paginas/Menu.ascx"
                dependencies(4) = "~/Paginas/Menu.ascx.vb"
                dependencies(5) = "~/Paginas/pgAlterarFiltro.aspx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLabel(ByVal id As String, ByVal text As String, ByVal width As Integer) As Label
            Dim __ctrl As New Label()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.ID = id
            __ctrl.Text = text
            __ctrl.Width = New Unit(width, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim lbl As New Label()
            Me.lblResposta = lbl
            lbl.TemplateControl = Me
            lbl.ApplyStyleSheetSkin(Me)
            lbl.CssClass = "LabelResposta"
            lbl.ID = "lblResposta"
            lbl.ForeColor = System.Drawing.Color.Red
            __parser.AddParsedSubObject(lbl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlupdResposta() As UpdatePanel
            Dim __ctrl As New UpdatePanel()
            Me.updResposta = __ctrl
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            __ctrl.ID = "updResposta"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlcboEstrutura() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.cboEstrutura = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.CssClass = "PaginasTextBox"
            __ctrl.ID = "cboEstrutura"
            __ctrl.Width = New Unit(215, UnitType.Pixel)
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltxtSenha() As TextBox
            Dim __ctrl As New TextBox()
            Me.txtSenha = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.CssClass = "PaginasTextBox"
            __ctrl.ID = "txtSenha"
            __ctrl.Width = New Unit(50, UnitType.Pixel)
            __ctrl.TextMode = TextBoxMode.Password
            __ctrl.AutoPostBack = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllnkFiltrar() As LinkButton
            Dim __ctrl As New LinkButton()
            Me.lnkFiltrar = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lnkFiltrar"
            __ctrl.Text = "Filtrar"
            __ctrl.Width = New Unit(75, UnitType.Pixel)
            __ctrl.CssClass = "PaginasPanelBotaoTexto"
            __ctrl.OnClientClick = "javascript:atualizou = true;"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllnkVoltar() As LinkButton
            Dim __ctrl As New LinkButton()
            Me.lnkVoltar = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.OnClientClick = "javascript:history.go(-1); return false;"
            __ctrl.ID = "lnkVoltar"
            __ctrl.Text = "Voltar"
            __ctrl.Width = New Unit(75, UnitType.Pixel)
            __ctrl.CssClass = "PaginasPanelBotaoTexto"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "                <div style=""width:100%; height:70px;"">" & vbCrLf & "                    "))
            Dim titulo As New Label()
            Me.lblTitulo = titulo
            titulo.TemplateControl = Me
            titulo.ApplyStyleSheetSkin(Me)
            titulo.CssClass = "PaginasTitulo"
            titulo.ID = "lblTitulo"
            titulo.Text = "Filtro de Estrutura"
            __parser.AddParsedSubObject(titulo)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                <div id=""resposta"" style=""width:100%; text-align:center; height:30px; vertical-align:middle;"">" & vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlupdResposta())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "        " & vbCrLf & "                <div style=""width:100%;"">" & vbCrLf & "                    <div style=""width:100%;"" >" & vbCrLf & "                        "))
            Me.lblUsuario = Me.__BuildControlLabel("lblUsuario", "Usuário", 87)
            __parser.AddParsedSubObject(Me.lblUsuario)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Me.lblUsuarioLogado = Me.__BuildControlLabel("lblUsuarioLogado", "Usuário", 200)
            Me.lblUsuarioLogado.Font.Bold = True
            __parser.AddParsedSubObject(Me.lblUsuarioLogado)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""width:100%;"">" & vbCrLf & "                        "))
            Me.lblEstrutura = Me.__BuildControlLabel("lblEstrutura", "Estrutura", 80)
            __parser.AddParsedSubObject(Me.lblEstrutura)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlcboEstrutura())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""width:100%;"">" & vbCrLf & "                        "))
            Me.lblSenha = Me.__BuildControlLabel("lblSenha", "Senha", 80)
            __parser.AddParsedSubObject(Me.lblSenha)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControltxtSenha())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div style=""width:300px; height:10px; float:left;""></div>" & vbCrLf & "                        <div style=""width:100px; height:10px; float:left;"">" & vbCrLf & "                            "))
            __parser.AddParsedSubObject(Me.__BuildControllnkFiltrar())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div style=""width:285px; height:10px; float:left;""></div>" & vbCrLf & "                        <div style=""width:100px; height:10px; float:left;"">" & vbCrLf & "                            "))
            __parser.AddParsedSubObject(Me.__BuildControllnkVoltar())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlupdPagina() As UpdatePanel
            Dim __ctrl As New UpdatePanel()
            Me.updPagina = __ctrl
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            __ctrl.ID = "updPagina"
            __ctrl.ChildrenAsTriggers = False
            __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "lnkFiltrar"
            trigger.EventName = "Command"
            __ctrl.Triggers.Add(trigger)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            __parser.AddParsedSubObject(Me.__BuildControlupdPagina())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgalterarfiltro_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
            __ctrl.EnableEventValidation = False
            __ctrl.Theme = "padrao"
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
            Me.InitializeCulture()
            Me.AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1170388461
        End Function
    End Class
End Namespace
