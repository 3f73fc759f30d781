Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class paginas_pgsenha_aspx
        Inherits Global.Paginas_pgSenha

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgSenha.aspx"
            If Not __initialized Then
                Dim dependencies As String() = New String(5) {}
                dependencies(0) = "~/Paginas/pgSenha.aspx"
                dependencies(1) = "~/Paginas/MasterPage.master"
                dependencies(2) = "~/Paginas/MasterPage.master.vb"
                dependencies(3) = "~/Paginas/Menu.ascx"
                dependencies(4) = "~/Paginas/Menu.ascx.vb"
                dependencies(5) = "~/Paginas/pgSenha.aspx.vb"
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

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContentHead(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTitulo() As Label
            Dim ctrl As Label = New Label()
            lblTitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTitulo"
            ctrl.Text = "Alterar Senha"
            ctrl.CssClass = "PaginasTitulo"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblResposta() As Label
            Dim ctrl As Label = New Label()
            lblResposta = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblResposta"
            ctrl.CssClass = "LabelResposta"
            ctrl.ForeColor = System.Drawing.Color.Red
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim resposta As Label
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            resposta = __BuildControllblResposta()
            parser.AddParsedSubObject(resposta)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdResposta() As UpdatePanel
            Dim ctrl As UpdatePanel = New UpdatePanel()
            updResposta = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            ctrl.ID = "updResposta"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblSenhaAntiga() As Label
            Dim ctrl As Label = New Label()
            lblSenhaAntiga = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSenhaAntiga"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Senha Antiga"
            ctrl.Width = New Unit(110.0, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtSenhaAntiga() As TextBox
            Dim ctrl As TextBox = New TextBox()
            txtSenhaAntiga = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtSenhaAntiga"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New Unit(200.0, UnitType.Pixel)
            ctrl.MaxLength = 50
            ctrl.TextMode = TextBoxMode.Password
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblNovaSenha() As Label
            Dim ctrl As Label = New Label()
            lblNovaSenha = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblNovaSenha"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Nova Senha"
            ctrl.Width = New Unit(110.0, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtNovaSenha() As TextBox
            Dim ctrl As TextBox = New TextBox()
            txtNovaSenha = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtNovaSenha"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New Unit(200.0, UnitType.Pixel)
            ctrl.MaxLength = 50
            ctrl.TextMode = TextBoxMode.Password
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblConfirmarSenha() As Label
            Dim ctrl As Label = New Label()
            lblConfirmarSenha = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblConfirmarSenha"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Confirmar Senha"
            ctrl.Width = New Unit(110.0, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtConfirmarSenha() As TextBox
            Dim ctrl As TextBox = New TextBox()
            txtConfirmarSenha = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtConfirmarSenha"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New Unit(200.0, UnitType.Pixel)
            ctrl.MaxLength = 50
            ctrl.TextMode = TextBoxMode.Password
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkSalvar() As LinkButton
            Dim ctrl As LinkButton = New LinkButton()
            lnkSalvar = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkSalvar"
            ctrl.Width = New Unit(75.0, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Salvar"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkVoltar() As LinkButton
            Dim ctrl As LinkButton = New LinkButton()
            lnkVoltar = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkVoltar"
            ctrl.OnClientClick = "javascript:history.go(-1); return false;"
            ctrl.Width = New Unit(75.0, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Voltar"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim titulo As Label
            Dim voltar As LinkButton
            Dim resposta As UpdatePanel
            Dim senhaAntigaLabel As Label
            Dim senhaAntigaTexto As TextBox
            Dim novaSenhaLabel As Label
            Dim novaSenhaTexto As TextBox
            Dim confirmarSenhaLabel As Label
            Dim confirmarSenhaTexto As TextBox
            Dim salvar As LinkButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "                <div id=""titulo"" style=""height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;"">" & vbCrLf & "                    "))
            titulo = __BuildControllblTitulo()
            parser.AddParsedSubObject(titulo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "        " & vbCrLf & "                <div id=""resposta"" style=""width:100%; text-align:center; height:30px; vertical-align:middle;"">" & vbCrLf & "                    "))
            resposta = __BuildControlupdResposta()
            parser.AddParsedSubObject(resposta)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "        " & vbCrLf & "                <div id=""corpo"" style=""width:100%;"">" & vbCrLf & "                    <div id=""senha_antiga"" style=""width:100%;"">" & vbCrLf & "                        "))
            senhaAntigaLabel = __BuildControllblSenhaAntiga()
            parser.AddParsedSubObject(senhaAntigaLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            senhaAntigaTexto = __BuildControltxtSenhaAntiga()
            parser.AddParsedSubObject(senhaAntigaTexto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "            " & vbCrLf & "                    <div id=""senha_nova"" style=""width:100%;"">" & vbCrLf & "                        "))
            novaSenhaLabel = __BuildControllblNovaSenha()
            parser.AddParsedSubObject(novaSenhaLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            novaSenhaTexto = __BuildControltxtNovaSenha()
            parser.AddParsedSubObject(novaSenhaTexto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "            " & vbCrLf & "                    <div id=""confirmar_senha"" style=""width:100%;"">" & vbCrLf & "                        "))
            confirmarSenhaLabel = __BuildControllblConfirmarSenha()
            parser.AddParsedSubObject(confirmarSenhaLabel)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            confirmarSenhaTexto = __BuildControltxtConfirmarSenha()
            parser.AddParsedSubObject(confirmarSenhaTexto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""width:100%; margin-top:10px; height:40px;"">" & vbCrLf & "                        <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            salvar = __BuildControllnkSalvar()
            parser.AddParsedSubObject(salvar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""PaginasPanelBotaoBorda"" style=""width:75px; margin-left:7px; float:left;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            voltar = __BuildControllnkVoltar()
            parser.AddParsedSubObject(voltar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As AsyncPostBackTrigger
            Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
            trigger.ControlID = "lnkSalvar"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim trigger As AsyncPostBackTrigger = __BuildControl__control5()
            __ctrl.Add(trigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdPagina() As UpdatePanel
            Dim ctrl As UpdatePanel = New UpdatePanel()
            updPagina = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            ctrl.ID = "updPagina"
            ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
            ' Mono writes the nested panels that update with this one into it only when it takes its
            ' children as triggers; otherwise it sends them apart and then blanks them with this one.
            ctrl.ChildrenAsTriggers = True
            __BuildControl__control4(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContentBody(ByVal __ctrl As Control)
            Dim pagina As UpdatePanel
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            pagina = __BuildControlupdPagina()
            parser.AddParsedSubObject(pagina)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgsenha_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
            __ctrl.EnableEventValidation = False
            __ctrl.Theme = "padrao"
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never
            Me.InitializeCulture()
            Me.AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContentHead)))
            Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContentBody)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 203937540
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
