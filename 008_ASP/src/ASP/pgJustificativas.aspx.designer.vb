Option Strict On
Option Explicit On

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class paginas_pgjustificativas_aspx
        Inherits Global.Paginas_pgJustificativas

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgJustificativas.aspx"
            If Not __initialized Then
                Dim dependencies As String() = New String(7) {}
                dependencies(0) = "~/Paginas/pgJustificativas.aspx"
                dependencies(1) = "~/Paginas/MasterPage.master"
                dependencies(2) = "~/Paginas/MasterPage.master.vb"
                dependencies(3) = "~/Paginas/Menu.ascx"
                dependencies(4) = "~/Paginas/Menu.ascx.vb"
                dependencies(5) = "~/Paginas/pgJustificativas.aspx.vb"
                dependencies(6) = "~/Paginas/DadosUsuario.ascx"
                dependencies(7) = "~/Paginas/DadosUsuario.ascx.vb"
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
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderContentHead))
        End Sub

        Private Sub __RenderContentHead(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "        function abreSelecaoJustificativa() {" & vbCrLf & "            window.open('pgSelecionarJustificativa.aspx', 'justificativa', 'width=350,height=450');" & vbCrLf & "        }" & vbCrLf & vbCrLf & "        function retornaJustificativa(result) {" & vbCrLf & "            if (result) {" & vbCrLf & "                document.getElementById(""")
            __w.Write(txtJustificativa.ClientID)
            __w.Write(""").value = result.substr(0, 7);" & vbCrLf & "            }" & vbCrLf & "        }" & vbCrLf & vbCrLf & "    </script>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTitulo() As Label
            Dim ctrl As New Label()
            lblTitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTitulo"
            ctrl.Text = "Justificativas"
            ctrl.CssClass = "PaginasTitulo"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblResposta() As Label
            Dim ctrl As New Label()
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
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim resposta As Label = __BuildControllblResposta()
            parser.AddParsedSubObject(resposta)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdResposta() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updResposta = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            ctrl.ID = "updResposta"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcabecalho() As paginas_dadosusuario_ascx
            Dim ctrl As New paginas_dadosusuario_ascx()
            cabecalho = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "cabecalho"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidTipoData() As HiddenField
            Dim ctrl As New HiddenField()
            hidTipoData = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidTipoData"
            ctrl.Value = "0"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblDataIni() As Label
            Dim ctrl As New Label()
            lblDataIni = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblDataIni"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Data Inicial"
            ctrl.Width = New Unit(80.0, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDataIni() As TextBox
            Dim ctrl As New TextBox()
            txtDataIni = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtDataIni"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New Unit(80.0, UnitType.Pixel)
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmskDataIni() As AjaxControlToolkit.MaskedEditExtender
            Dim ctrl As New AjaxControlToolkit.MaskedEditExtender()
            mskDataIni = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "mskDataIni"
            ctrl.CultureName = "pt-BR"
            ctrl.ClearMaskOnLostFocus = False
            ctrl.Mask = "99/99/9999"
            ctrl.MaskType = AjaxControlToolkit.MaskedEditType.Date
            ctrl.TargetControlID = "txtDataIni"
            ctrl.UserDateFormat = AjaxControlToolkit.MaskedEditUserDateFormat.DayMonthYear
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimbCalendarioIni() As ImageButton
            Dim ctrl As New ImageButton()
            imbCalendarioIni = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imbCalendarioIni"
            ctrl.Width = New Unit(21.0, UnitType.Pixel)
            ctrl.Height = New Unit(21.0, UnitType.Pixel)
            ctrl.ImageUrl = "~/Imagens/btCAL.gif"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblDataFim() As Label
            Dim ctrl As New Label()
            lblDataFim = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblDataFim"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Data Final"
            ctrl.Width = New Unit(80.0, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDataFim() As TextBox
            Dim ctrl As New TextBox()
            txtDataFim = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtDataFim"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New Unit(80.0, UnitType.Pixel)
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmskDataFim() As AjaxControlToolkit.MaskedEditExtender
            Dim ctrl As New AjaxControlToolkit.MaskedEditExtender()
            mskDataFim = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "mskDataFim"
            ctrl.CultureName = "pt-BR"
            ctrl.ClearMaskOnLostFocus = False
            ctrl.Mask = "99/99/9999"
            ctrl.MaskType = AjaxControlToolkit.MaskedEditType.Date
            ctrl.TargetControlID = "txtDataFim"
            ctrl.UserDateFormat = AjaxControlToolkit.MaskedEditUserDateFormat.DayMonthYear
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimbCalendarioFim() As ImageButton
            Dim ctrl As New ImageButton()
            imbCalendarioFim = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imbCalendarioFim"
            ctrl.Width = New Unit(21.0, UnitType.Pixel)
            ctrl.Height = New Unit(21.0, UnitType.Pixel)
            ctrl.ImageUrl = "~/Imagens/btCAL.gif"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcalendario() As Calendar
            Dim ctrl As New Calendar()
            calendario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "calendario"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkCalendarioFechar() As LinkButton
            Dim ctrl As New LinkButton()
            lnkCalendarioFechar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkCalendarioFechar"
            ctrl.Text = "Fechar"
            ctrl.CssClass = "GridHyperlink"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivCalendario() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divCalendario = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divCalendario"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "position:absolute; left:170px; height:175px; width:192px; background-color:#FFFFFF; text-align:right; z-index:0;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim cal As Calendar = __BuildControlcalendario()
            parser.AddParsedSubObject(cal)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim fechar As LinkButton = __BuildControllnkCalendarioFechar()
            parser.AddParsedSubObject(fechar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            Dim tipoData As HiddenField = __BuildControlhidTipoData()
            parser.AddParsedSubObject(tipoData)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                            <div id=""dataini"" style=""width:100%;"">" & vbCrLf & "                                "))
            Dim rotuloIni As Label = __BuildControllblDataIni()
            parser.AddParsedSubObject(rotuloIni)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim textoIni As TextBox = __BuildControltxtDataIni()
            parser.AddParsedSubObject(textoIni)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim mascaraIni As AjaxControlToolkit.MaskedEditExtender = __BuildControlmskDataIni()
            parser.AddParsedSubObject(mascaraIni)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim botaoIni As ImageButton = __BuildControlimbCalendarioIni()
            parser.AddParsedSubObject(botaoIni)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                    " & vbCrLf & "                            <div id=""datafim"" style=""width:100%;"">" & vbCrLf & "                                "))
            Dim rotuloFim As Label = __BuildControllblDataFim()
            parser.AddParsedSubObject(rotuloFim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim textoFim As TextBox = __BuildControltxtDataFim()
            parser.AddParsedSubObject(textoFim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim mascaraFim As AjaxControlToolkit.MaskedEditExtender = __BuildControlmskDataFim()
            parser.AddParsedSubObject(mascaraFim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim botaoFim As ImageButton = __BuildControlimbCalendarioFim()
            parser.AddParsedSubObject(botaoFim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                    " & vbCrLf & "                            "))
            Dim divCal As HtmlGenericControl = __BuildControldivCalendario()
            parser.AddParsedSubObject(divCal)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdData() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updData = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control4))
            ctrl.ID = "updData"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblJustificativa() As Label
            Dim ctrl As New Label()
            lblJustificativa = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblJustificativa"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Justificativa"
            ctrl.Width = New Unit(80.0, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtJustificativa() As TextBox
            Dim ctrl As New TextBox()
            txtJustificativa = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtJustificativa"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New Unit(50.0, UnitType.Pixel)
            ctrl.MaxLength = 7
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkJustificativa() As LinkButton
            Dim ctrl As New LinkButton()
            lnkJustificativa = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkJustificativa"
            ctrl.CssClass = "GridHyperlink"
            ctrl.Font.Underline = True
            ctrl.ForeColor = System.Drawing.Color.Blue
            ctrl.Text = "Inserir Justificativa"
            ctrl.OnClientClick = "abreSelecaoJustificativa()"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div id=""justificativa"">" & vbCrLf & "                                "))
            Dim rotulo As Label = __BuildControllblJustificativa()
            parser.AddParsedSubObject(rotulo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim texto As TextBox = __BuildControltxtJustificativa()
            parser.AddParsedSubObject(texto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            Dim link As LinkButton = __BuildControllnkJustificativa()
            parser.AddParsedSubObject(link)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdJustificativa() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updJustificativa = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control5))
            ctrl.ID = "updJustificativa"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblObservacao() As Label
            Dim ctrl As New Label()
            lblObservacao = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblObservacao"
            ctrl.Text = "Observação para o administrador"
            ctrl.CssClass = "PaginasLabel"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtObservacao() As TextBox
            Dim ctrl As New TextBox()
            txtObservacao = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtObservacao"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.TextMode = TextBoxMode.MultiLine
            ctrl.Width = New Unit(95.0, UnitType.Percentage)
            ctrl.MaxLength = 200
            ctrl.Height = New Unit(100.0, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div id=""obs"">" & vbCrLf & "                                <br />" & vbCrLf & "                                "))
            Dim rotulo As Label = __BuildControllblObservacao()
            parser.AddParsedSubObject(rotulo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                <br />" & vbCrLf & "                                "))
            Dim texto As TextBox = __BuildControltxtObservacao()
            parser.AddParsedSubObject(texto)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdObservacao() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updObservacao = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control6))
            ctrl.ID = "updObservacao"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkSalvar() As LinkButton
            Dim ctrl As New LinkButton()
            lnkSalvar = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkSalvar"
            ctrl.Width = New Unit(75.0, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Salvar"
            ctrl.OnClientClick = "javascript:atualizou = true;"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkVoltar() As LinkButton
            Dim ctrl As New LinkButton()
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
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "                <div id=""titulo"" style=""height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;"">" & vbCrLf & "                    "))
            Dim titulo As Label = __BuildControllblTitulo()
            parser.AddParsedSubObject(titulo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "        " & vbCrLf & "                <div id=""resposta"" style=""width:100%; text-align:center; height:20px;"">" & vbCrLf & "                    "))
            Dim painelResposta As UpdatePanel = __BuildControlupdResposta()
            parser.AddParsedSubObject(painelResposta)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "        " & vbCrLf & "                <div id=""corpo"" style=""width:100%;"">" & vbCrLf & vbCrLf & "                    "))
            Dim dadosUsuario As paginas_dadosusuario_ascx = __BuildControlcabecalho()
            parser.AddParsedSubObject(dadosUsuario)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    "))
            Dim painelData As UpdatePanel = __BuildControlupdData()
            parser.AddParsedSubObject(painelData)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "                    "))
            Dim painelJustificativa As UpdatePanel = __BuildControlupdJustificativa()
            parser.AddParsedSubObject(painelJustificativa)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "                    "))
            Dim painelObservacao As UpdatePanel = __BuildControlupdObservacao()
            parser.AddParsedSubObject(painelObservacao)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    <div style=""width:100%; margin-top:10px; height:40px;"">" & vbCrLf & "                        <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            Dim salvar As LinkButton = __BuildControllnkSalvar()
            parser.AddParsedSubObject(salvar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""PaginasPanelBotaoBorda"" style=""width:75px; margin-left:7px; float:left;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            Dim voltar As LinkButton = __BuildControllnkVoltar()
            parser.AddParsedSubObject(voltar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "lnkSalvar"
            trigger.EventName = "Command"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim trigger As AsyncPostBackTrigger = __BuildControl__control8()
            __ctrl.Add(trigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdPagina() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updPagina = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            ctrl.ID = "updPagina"
            ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
            ' Mono writes the nested panels that update with this one into it only when it takes its
            ' children as triggers; otherwise it sends them apart and then blanks them with this one.
            ctrl.ChildrenAsTriggers = True
            __BuildControl__control7(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContentBody(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Dim pagina As UpdatePanel = __BuildControlupdPagina()
            parser.AddParsedSubObject(pagina)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgjustificativas_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
            __ctrl.EnableEventValidation = False
            __ctrl.Theme = "padrao"
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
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
            Return 1791164941
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
