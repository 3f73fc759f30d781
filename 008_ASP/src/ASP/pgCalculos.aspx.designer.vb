Option Strict On
Option Explicit On

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class paginas_pgcalculos_aspx
        Inherits Global.Paginas_pgCalculos
        ' Served as a synchronous handler: Mono has no AspCompat (STA) request mode.

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgCalculos.aspx"
            If Not __initialized Then
                Dim dependencies(7) As String
                dependencies(0) = "~/Paginas/pgCalculos.aspx"
                dependencies(1) = "~/Paginas/MasterPage.master"
                dependencies(2) = "~/Paginas/MasterPage.master.vb"
                dependencies(3) = "~/Paginas/Menu.ascx"
                dependencies(4) = "~/Paginas/Menu.ascx.vb"
                dependencies(5) = "~/Paginas/pgCalculos.aspx.vb"
                dependencies(6) = "~/Paginas/DadosUsuario.ascx"
                dependencies(7) = "~/Paginas/DadosUsuario.ascx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
            Me.AspCompatMode = True
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContentHead(ByVal __ctrl As Control)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__RenderContentHead))
        End Sub

        Private Sub __RenderContentHead(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "        function mostrar(id, exibir) {" & vbCrLf & "            document.getElementById(id).style.display = exibir ? '' : 'none';" & vbCrLf & "        }" & vbCrLf & vbCrLf & "        function carregando(exibir) {" & vbCrLf & "            document.getElementById('divCarregando').style.display = exibir ? '' : 'none';" & vbCrLf & "        }" & vbCrLf & vbCrLf & "        var esperaRel = 0;" & vbCrLf & "        var idHidRel = """)
            __w.Write(hidRel.ClientID)
            __w.Write(""";" & vbCrLf & vbCrLf & "        function abreRelatorio() {" & vbCrLf & "            var hid = document.getElementById(idHidRel);" & vbCrLf & "            if (hid == null || hid.value == '') {" & vbCrLf & "                if (++esperaRel < 100) window.setTimeout(abreRelatorio, 100); else esperaRel = 0;" & vbCrLf & "                return;" & vbCrLf & "            }" & vbCrLf & "            esperaRel = 0;" & vbCrLf & "            window.open(hid.value);" & vbCrLf & "            hid.value = '';" & vbCrLf & "        }" & vbCrLf & vbCrLf & "        function Atualizar_Click() {" & vbCrLf & "            var txtIni = document.getElementById(""")
            __w.Write(txtPeriodoIni.ClientID)
            __w.Write(""");" & vbCrLf & "                var txtFim = document.getElementById(""")
            __w.Write(txtPeriodoFim.ClientID)
            __w.Write(""");" & vbCrLf & "            if (txtIni.value != '' && txtFim.value != '') carregando(true);" & vbCrLf & "        }" & vbCrLf & vbCrLf & "        window.addEventListener('load', function () {" & vbCrLf & "            var hid = document.getElementById(idHidRel);" & vbCrLf & "            if (hid != null && hid.value != '') abreRelatorio();" & vbCrLf & "            if (typeof Sys != 'undefined' && Sys.WebForms)" & vbCrLf & "                Sys.WebForms.PageRequestManager.getInstance().add_endRequest(function () { carregando(false); });" & vbCrLf & "        });" & vbCrLf & "    </script>" & vbCrLf)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCarregando() As Label
            Dim ctrl As New Label()
            lblCarregando = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCarregando"
            ctrl.CssClass = "lblCarregando"
            ctrl.Text = "Carregando..."
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTitulo() As Label
            Dim ctrl As New Label()
            lblTitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTitulo"
            ctrl.Text = "Cálculos"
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
            ctrl.Text = ""
            ctrl.CssClass = "LabelResposta"
            ctrl.ForeColor = System.Drawing.Color.Red
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""resposta"" style=""height:30px; text-align:center; vertical-align:middle;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControllblResposta())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdResposta() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updResposta = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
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
        Private Function __BuildControllblPeriodo() As Label
            Dim ctrl As New Label()
            lblPeriodo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblPeriodo"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Período"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPeriodoIni() As TextBox
            Dim ctrl As New TextBox()
            txtPeriodoIni = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtPeriodoIni"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmskPeriodoIni() As AjaxControlToolkit.MaskedEditExtender
            Dim ctrl As New AjaxControlToolkit.MaskedEditExtender()
            mskPeriodoIni = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "mskPeriodoIni"
            ctrl.CultureName = "pt-BR"
            ctrl.ClearMaskOnLostFocus = False
            ctrl.Mask = "99/99/9999"
            ctrl.MaskType = AjaxControlToolkit.MaskedEditType.Date
            ctrl.TargetControlID = "txtPeriodoIni"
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
            ctrl.Width = New Unit(21, UnitType.Pixel)
            ctrl.Height = New Unit(21, UnitType.Pixel)
            ctrl.ImageUrl = "~/Imagens/btCAL.gif"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAte() As Label
            Dim ctrl As New Label()
            lblAte = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAte"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "até"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtPeriodoFim() As TextBox
            Dim ctrl As New TextBox()
            txtPeriodoFim = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtPeriodoFim"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmskPeriodoFim() As AjaxControlToolkit.MaskedEditExtender
            Dim ctrl As New AjaxControlToolkit.MaskedEditExtender()
            mskPeriodoFim = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "mskPeriodoFim"
            ctrl.CultureName = "pt-BR"
            ctrl.ClearMaskOnLostFocus = False
            ctrl.Mask = "99/99/9999"
            ctrl.MaskType = AjaxControlToolkit.MaskedEditType.Date
            ctrl.TargetControlID = "txtPeriodoFim"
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
            ctrl.Width = New Unit(21, UnitType.Pixel)
            ctrl.Height = New Unit(21, UnitType.Pixel)
            ctrl.ImageUrl = "~/Imagens/btCAL.gif"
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
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""periodo"" style=""position:relative; width:370px; float:left;"">" & vbCrLf & "                        <div style=""float:left; width:85px; margin-top:7px;"">" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControllblPeriodo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div style=""float:left; width:90px;"">" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControltxtPeriodoIni())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlmskPeriodoIni())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div style=""float:left; width:50px;"">" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlimbCalendarioIni())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControllblAte())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div style=""float:left; width:90px;"">" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControltxtPeriodoFim())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControlmskPeriodoFim())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlimbCalendarioFim())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlhidTipoData())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "calendario"
            trigger.EventName = "SelectionChanged"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim trigger As AsyncPostBackTrigger = Me.__BuildControl__control5()
            __ctrl.Add(trigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdDatas() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updDatas = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
            ctrl.ID = "updDatas"
            Me.__BuildControl__control4(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkAtualizar() As LinkButton
            Dim ctrl As New LinkButton()
            lnkAtualizar = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkAtualizar"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Atualizar"
            ctrl.OnClientClick = "Atualizar_Click();"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkSelecionarColunas() As LinkButton
            Dim ctrl As New LinkButton()
            lnkSelecionarColunas = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkSelecionarColunas"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Colunas"
            ctrl.OnClientClick = "mostrar('divSelecionarColunas', true); return false;"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkImprimir() As LinkButton
            Dim ctrl As New LinkButton()
            lnkImprimir = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkImprimir"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Imprimir"
            ctrl.OnClientClick = "mostrar('divImpressao', true); return false;"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivImprimir() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divImprimir = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divImprimir"
            CType(ctrl, IAttributeAccessor).SetAttribute("class", "PaginasPanelBotaoBorda")
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "float:right; width:75px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControllnkImprimir())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            "))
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
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "top:110px; height:175px; width:192px; background-color:#FFFFFF; position:absolute; text-align:right; z-index:5;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlcalendario())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControllnkCalendarioFechar())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControldivCalendario())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control8() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "imbCalendarioIni"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "imbCalendarioFim"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim triggerIni As AsyncPostBackTrigger = Me.__BuildControl__control8()
            __ctrl.Add(triggerIni)
            Dim triggerFim As AsyncPostBackTrigger = Me.__BuildControl__control9()
            __ctrl.Add(triggerFim)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdCalendario() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updCalendario = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
            ctrl.ID = "updCalendario"
            Me.__BuildControl__control7(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblSelecionarColunasTitulo() As Label
            Dim ctrl As New Label()
            lblSelecionarColunasTitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSelecionarColunasTitulo"
            ctrl.CssClass = "PaginasSubtituloPanel"
            ctrl.Text = "Colunas"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblSelecionarColunasSubtitulo() As Label
            Dim ctrl As New Label()
            lblSelecionarColunasSubtitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblSelecionarColunasSubtitulo"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Selecione as colunas que deverão aparecer na tabela"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllstColunas() As CheckBoxList
            Dim ctrl As New CheckBoxList()
            lstColunas = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lstColunas"
            ctrl.CssClass = "PaginasLabel"
            ctrl.CellSpacing = 0
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkColunasSelecionadasOK() As LinkButton
            Dim ctrl As New LinkButton()
            lnkColunasSelecionadasOK = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkColunasSelecionadasOK"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "OK"
            ctrl.OnClientClick = "mostrar('divSelecionarColunas', false); Atualizar_Click();"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkColunasSelecionadasCancelar() As LinkButton
            Dim ctrl As New LinkButton()
            lnkColunasSelecionadasCancelar = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkColunasSelecionadasCancelar"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Cancelar"
            ctrl.OnClientClick = "mostrar('divSelecionarColunas', false); return false;"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblImpressaoTitulo() As Label
            Dim ctrl As New Label()
            lblImpressaoTitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblImpressaoTitulo"
            ctrl.CssClass = "PaginasSubtituloPanel"
            ctrl.Text = "Imprimir"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblImpressaoSubtitulo() As Label
            Dim ctrl As New Label()
            lblImpressaoSubtitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblImpressaoSubtitulo"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Selecione as colunas que deverão aparecer na impressão"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllstImpressaoColunas() As CheckBoxList
            Dim ctrl As New CheckBoxList()
            lstImpressaoColunas = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lstImpressaoColunas"
            ctrl.CssClass = "PaginasLabel"
            ctrl.CellSpacing = 0
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlLabel1() As Label
            Dim ctrl As New Label()
            Label1 = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "Label1"
            ctrl.CssClass = "PaginasSubtituloPanel margem_baixo"
            ctrl.Text = "Opções"
            ctrl.Font.Size = New FontUnit(New Unit(8, UnitType.Point))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkTOTAIS_RODAPE() As CheckBox
            Dim ctrl As New CheckBox()
            chkTOTAIS_RODAPE = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkTOTAIS_RODAPE"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Totais no rodapé"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkTERMOS_MTB() As CheckBox
            Dim ctrl As New CheckBox()
            chkTERMOS_MTB = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkTERMOS_MTB"
            ctrl.CssClass = "PaginasLabel margem"
            ctrl.Text = "Termos do MTB"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkLEGENDAS_JUSTIFICATIVAS() As CheckBox
            Dim ctrl As New CheckBox()
            chkLEGENDAS_JUSTIFICATIVAS = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkLEGENDAS_JUSTIFICATIVAS"
            ctrl.CssClass = "PaginasLabel margem "
            ctrl.Text = "Legenda de Justificativas"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkLEGENDA_EVENTOS() As CheckBox
            Dim ctrl As New CheckBox()
            chkLEGENDA_EVENTOS = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkLEGENDA_EVENTOS"
            ctrl.CssClass = "PaginasLabel margem "
            ctrl.Text = "Legenda de Eventos"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkMINIATURA_HORARIO() As CheckBox
            Dim ctrl As New CheckBox()
            chkMINIATURA_HORARIO = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkMINIATURA_HORARIO"
            ctrl.CssClass = "PaginasLabel margem "
            ctrl.Text = "Miniatura do Horário"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkOBS() As CheckBox
            Dim ctrl As New CheckBox()
            chkOBS = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkOBS"
            ctrl.CssClass = "PaginasLabel margem "
            ctrl.Text = "Observações"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkImprimirOK() As LinkButton
            Dim ctrl As New LinkButton()
            lnkImprimirOK = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkImprimirOK"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "OK"
            ctrl.OnClientClick = "mostrar('divImpressao', false); Atualizar_Click(); window.setTimeout(abreRelatorio, 100);"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkImprimirCancelar() As LinkButton
            Dim ctrl As New LinkButton()
            lnkImprimirCancelar = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkImprimirCancelar"
            ctrl.Width = New Unit(75, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Cancelar"
            ctrl.OnClientClick = "mostrar('divImpressao', false); return false;"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "GridLinhaSelecionada"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "GridCabecalho"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control13(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "GridLinhaClara"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "GridLinhaEscura"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldgvGrade() As GridView
            Dim ctrl As New GridView()
            dgvGrade = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "dgvGrade"
            ctrl.CssClass = "GridListagem"
            ctrl.AutoGenerateColumns = True
            ctrl.AllowPaging = False
            ctrl.UseAccessibleHeader = False
            ctrl.CellSpacing = 1
            ctrl.GridLines = GridLines.None
            Me.__BuildControl__control11(ctrl.SelectedRowStyle)
            Me.__BuildControl__control12(ctrl.HeaderStyle)
            Me.__BuildControl__control13(ctrl.RowStyle)
            Me.__BuildControl__control14(ctrl.AlternatingRowStyle)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""grade"" style=""position:relative; width:100%; overflow:auto; overflow-y:hidden;"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControldgvGrade())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div style=""height:15px;""></div>" & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdGrade() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updGrade = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
            ctrl.ID = "updGrade"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblObservacoes() As Label
            Dim ctrl As New Label()
            lblObservacoes = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblObservacoes"
            ctrl.CssClass = "GridCabecalho"
            ctrl.Font.Size = FontUnit.Larger
            ctrl.Text = "Observações"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "GridCabecalho"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control16(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "GridLinhaEscura"
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As TableItemStyle)
            __ctrl.CssClass = "GridLinhaClara"
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.Text = "Data"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControl__control21())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control23
            Return ctrl
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = System.Convert.ToString(Me.Eval("data", "{0:dd/MM/yyyy}"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControl__control23())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As TemplateField
            Dim field As New TemplateField()
            field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control20))
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control22), Nothing)
            field.HeaderStyle.Width = New Unit(100, UnitType.Pixel)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control26() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.Text = "Observação"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control25(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControl__control26())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control28() As Label
            Dim ctrl As New Label()
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            AddHandler ctrl.DataBinding, AddressOf Me.__DataBinding__control28
            Return ctrl
        End Function

        Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As EventArgs)
            Dim target As Label = CType(sender, Label)
            Dim Container As IDataItemContainer = CType(target.BindingContainer, IDataItemContainer)
            target.Text = System.Convert.ToString(Me.Eval("obs"), System.Globalization.CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control27(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControl__control28())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control24() As TemplateField
            Dim field As New TemplateField()
            field.HeaderTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control25))
            field.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control27), Nothing)
            field.HeaderStyle.Width = New Unit(500, UnitType.Pixel)
            Return field
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control18(ByVal __ctrl As DataControlFieldCollection)
            Dim dataField As TemplateField = Me.__BuildControl__control19()
            __ctrl.Add(dataField)
            Dim obsField As TemplateField = Me.__BuildControl__control24()
            __ctrl.Add(obsField)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControldgvObservacoes() As GridView
            Dim ctrl As New GridView()
            dgvObservacoes = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "dgvObservacoes"
            ctrl.CssClass = "GridListagem"
            ctrl.AutoGenerateColumns = False
            ctrl.Width = New Unit(600, UnitType.Pixel)
            ctrl.CellSpacing = 0
            ctrl.GridLines = GridLines.None
            Me.__BuildControl__control15(ctrl.HeaderStyle)
            Me.__BuildControl__control16(ctrl.RowStyle)
            Me.__BuildControl__control17(ctrl.AlternatingRowStyle)
            Me.__BuildControl__control18(ctrl.Columns)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblMsgSemObservacoes() As Label
            Dim ctrl As New Label()
            lblMsgSemObservacoes = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblMsgSemObservacoes"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Font.Size = FontUnit.Small
            ctrl.Font.Italic = True
            ctrl.Text = "Não existem observações no período"
            ctrl.Visible = False
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivObservacoes() As HtmlGenericControl
            Dim ctrl As New HtmlGenericControl("div")
            divObservacoes = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "divObservacoes"
            CType(ctrl, IAttributeAccessor).SetAttribute("style", "display:none;padding-top:50px;padding-bottom:50px;")
            Dim parser As IParserAccessor = ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControllblObservacoes())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            <div style=""height:10px;""></div>" & vbCrLf & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControldgvObservacoes())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControllblMsgSemObservacoes())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidMsg() As HiddenField
            Dim ctrl As New HiddenField()
            hidMsg = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidMsg"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidRel() As HiddenField
            Dim ctrl As New HiddenField()
            hidRel = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidRel"
            ctrl.Value = ""
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control29(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlhidRel())
            parser.AddParsedSubObject(New LiteralControl("    " & vbCrLf & "        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "lnkImprimirOK"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim trigger As AsyncPostBackTrigger = Me.__BuildControl__control31()
            __ctrl.Add(trigger)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdRel() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            updRel = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control29))
            ctrl.ID = "updRel"
            Me.__BuildControl__control30(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContentBody(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""pagina"">" & vbCrLf & "        <div id=""divLinks"" class=""PaginasLabel"" style=""text-align:right;"">" & vbCrLf & "            <a class=""GridHyperlink"" href=""pgAlterarBatidas.aspx"">Alterar Batidas</a> |" & vbCrLf & "            <a class=""GridHyperlink"" href=""pgJustificativas.aspx"">Justificativas</a> |" & vbCrLf & "            <a class=""GridHyperlink"" href=""pgAbonosParciais.aspx"">Abonos Parciais</a> |" & vbCrLf & "            <a class=""GridHyperlink"" href=""pgSobreAviso.aspx"">Sobre Aviso</a> |" & vbCrLf & "            <a class=""GridHyperlink"" href=""pgCalculadora.aspx"">Calculadora de Horas</a> |" & vbCrLf & "            <a class=""GridHyperlink"" href=""pgSenha.aspx"">Alterar Senha</a>" & vbCrLf & "        </div>" & vbCrLf & "        <div id=""divCarregando"" style=""display:none; position:absolute; left:45%; top:200px; z-index:10;"">" & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControllblCarregando())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div id=""topo"">" & vbCrLf & "            <div id=""titulo"">" & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControllblTitulo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlupdResposta())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        "))
            parser.AddParsedSubObject(Me.__BuildControlcabecalho())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        <div id=""divbotoes"" style="" height:30px; width:100%;"">" & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlupdDatas())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControllnkAtualizar())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""float:right; width:75px; margin-left:5px;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControllnkSelecionarColunas())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControldivImprimir())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControlupdCalendario())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            <div id=""divSelecionarColunas"" class=""PaginasPanel"" style=""width:250px; height:320px; position:absolute; left:40%; top:150px; padding:10px 10px 10px 10px; z-index:5; display:none;"">" & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControllblSelecionarColunasTitulo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <br />" & vbCrLf & "                " & vbCrLf & "                <p>"))
            parser.AddParsedSubObject(Me.__BuildControllblSelecionarColunasSubtitulo())
            parser.AddParsedSubObject(New LiteralControl("</p>" & vbCrLf & "                " & vbCrLf & "                <div style=""width:100%; height:200px; overflow:auto; background-color:#FFFFFF; border:solid 1px #8CA5C3;"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControllstColunas())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                " & vbCrLf & "                <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left; margin-top:8px;"">" & vbCrLf & "                    <div class=""PaginasPanelBotao"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControllnkColunasSelecionadasOK())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:right; margin-top:8px;"">" & vbCrLf & "                    <div class=""PaginasPanelBotao"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControllnkColunasSelecionadasCancelar())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & vbCrLf & "            <div id=""divImpressao"" class=""PaginasPanel"" style=""width:450px; height:320px; position:absolute; left:30%; top:150px; padding:10px 10px 10px 10px; z-index:5; display:none;"">" & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControllblImpressaoTitulo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <br />" & vbCrLf & "                " & vbCrLf & "                <p>"))
            parser.AddParsedSubObject(Me.__BuildControllblImpressaoSubtitulo())
            parser.AddParsedSubObject(New LiteralControl("</p>" & vbCrLf & "                " & vbCrLf & "                <div style=""height:200px; overflow:auto; background-color:#FFFFFF; border:solid 1px #8CA5C3; float: left; width: 50%;"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControllstImpressaoColunas())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                <div style=""float:left; width:45%; padding-left:10px;"">" & vbCrLf & "                    <div style=""height: 20px; width: auto;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlLabel1())
            parser.AddParsedSubObject(New LiteralControl(" <br />" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""height: 20px; width: auto;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlchkTOTAIS_RODAPE())
            parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""height: 20px; width: auto;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlchkTERMOS_MTB())
            parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""height: 20px; width: auto;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlchkLEGENDAS_JUSTIFICATIVAS())
            parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div style=""height: 20px; width: auto;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlchkLEGENDA_EVENTOS())
            parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""height: 20px; width: auto;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlchkMINIATURA_HORARIO())
            parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div style=""height: 20px; width: auto;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlchkOBS())
            parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & vbCrLf & "                <div style=""clear:both;"">" & vbCrLf & "                    <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left; margin-top:8px;"">" & vbCrLf & "                        <div class=""PaginasPanelBotao"">" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControllnkImprimirOK())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:right; margin-top:8px;"">" & vbCrLf & "                        <div class=""PaginasPanelBotao"">" & vbCrLf & "                            "))
            parser.AddParsedSubObject(Me.__BuildControllnkImprimirCancelar())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        "))
            parser.AddParsedSubObject(Me.__BuildControlupdGrade())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        " & vbCrLf & "        "))
            parser.AddParsedSubObject(Me.__BuildControldivObservacoes())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    " & vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlhidMsg())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    " & vbCrLf & "    "))
            parser.AddParsedSubObject(Me.__BuildControlupdRel())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgcalculos_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
            __ctrl.EnableViewState = True
            __ctrl.EnableEventValidation = False
            __ctrl.Theme = "padrao"
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
            Me.InitializeCulture()
            Me.AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContentHead)))
            Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContentBody)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 239338869
        End Function

        <DebuggerNonUserCode()>
        Public Overridable Function BeginProcessRequest(ByVal context As HttpContext, ByVal cb As AsyncCallback, ByVal data As Object) As IAsyncResult
            Return Me.AspCompatBeginProcessRequest(context, cb, data)
        End Function

        <DebuggerNonUserCode()>
        Public Overridable Sub EndProcessRequest(ByVal ar As IAsyncResult)
            Me.AspCompatEndProcessRequest(ar)
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
