Option Strict On
Option Explicit On

Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<CompilerGlobalScope()>
Public Class paginas_pgalterarbatidas_aspx
    Inherits Global.Paginas_pgAlterarBatidas
    ' Served as a synchronous handler: Mono has no AspCompat (STA) request mode.

    Private Shared __initialized As Boolean
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()>
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/Paginas/pgAlterarBatidas.aspx"
        If Not __initialized Then
            Dim dependencies(7) As String
            dependencies(0) = "~/Paginas/pgAlterarBatidas.aspx"
            dependencies(1) = "~/Paginas/MasterPage.master"
            dependencies(2) = "~/Paginas/MasterPage.master.vb"
            dependencies(3) = "~/Paginas/Menu.ascx"
            dependencies(4) = "~/Paginas/Menu.ascx.vb"
            dependencies(5) = "~/Paginas/pgAlterarBatidas.aspx.vb"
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
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderContentHead))
    End Sub

    Private Sub __RenderContentHead(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "        var numeroJustificativa = 0;" & vbCrLf & vbCrLf & "        function abreSelecaoJustificativa(obj, numero) {" & vbCrLf & "            if (obj.disabled) return false;" & vbCrLf & "            numeroJustificativa = numero;" & vbCrLf & "            window.open('pgSelecionarJustificativa.aspx', 'justificativa', 'width=350,height=450');" & vbCrLf & "            return false;" & vbCrLf & "        }" & vbCrLf & vbCrLf & "        function retornaJustificativa(result) {" & vbCrLf & "            var numero = numeroJustificativa;" & vbCrLf & "            var tam = 7;" & vbCrLf & "            if (result) {" & vbCrLf & "                if (numero == 1) {" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtEntrada1.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtSaida1.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                }" & vbCrLf & "                else if (numero == 2) {" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtEntrada2.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtSaida2.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                }" & vbCrLf & "                else if (numero == 3) {" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtEntrada3.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtSaida3.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                }" & vbCrLf & "                else if (numero == 4) {" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtEntrada4.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtSaida4.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                }" & vbCrLf & "                else if (numero == 5) {" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtEntrada5.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                    document.getElementById(""")
        __w.Write(txtSaida5.ClientID)
        __w.Write(""").value = result.substr(0, tam);" & vbCrLf & "                }" & vbCrLf & "                return false;" & vbCrLf & "            }" & vbCrLf & "            return false;" & vbCrLf & "            " & vbCrLf & "        }" & vbCrLf & vbCrLf & "        function validaObservacao() {" & vbCrLf & "            if (document.getElementById('")
        __w.Write(txtObservacao.ClientID)
        __w.Write("').value.length > 200 )" & vbCrLf & "                {" & vbCrLf & "                    alert('O limite de caracteres do campo observações foi excedido.' + '\n' + 'Tamanho Máximo: 200' + '\n' + 'Caracteres usados: ' +  document.getElementById('")
        __w.Write(txtObservacao.ClientID)
        __w.Write("').value.length);" & vbCrLf & "                    return false;" & vbCrLf & "                }" & vbCrLf & "            return true;" & vbCrLf & "        }" & vbCrLf & "    </script>" & vbCrLf)
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlhidBloq() As HiddenField
        Dim ctrl As New HiddenField()
        hidBloq = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "hidBloq"
        Return ctrl
    End Function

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
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""carregando"" style=""display:none;"">" & vbCrLf & "                <div>" & vbCrLf & "                    "))
        parser.AddParsedSubObject(Me.__BuildControllblCarregando())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlupdCarregando() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        updCarregando = ctrl
        ctrl.TemplateControl = Me
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
        ctrl.ID = "updCarregando"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblTitulo() As Label
        Dim ctrl As New Label()
        lblTitulo = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblTitulo"
        ctrl.Text = "Alterar Batidas"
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
    Private Sub __BuildControl__control4(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div id=""resposta"" style=""width:100%; height:30px; text-align:center; vertical-align:middle;"">" & vbCrLf & "                            "))
        parser.AddParsedSubObject(Me.__BuildControllblResposta())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control6() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "lnkSalvar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control5(ByVal __ctrl As UpdatePanelTriggerCollection)
        __ctrl.Add(Me.__BuildControl__control6())
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlupdResposta() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        updResposta = ctrl
        ctrl.TemplateControl = Me
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control4))
        ctrl.ID = "updResposta"
        Me.__BuildControl__control5(ctrl.Triggers)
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
    Private Function __BuildControllblData() As Label
        Dim ctrl As New Label()
        lblData = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblData"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Text = "Data"
        ctrl.Width = New Unit(71.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtData() As TextBox
        Dim ctrl As New TextBox()
        txtData = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtData"
        ctrl.AutoPostBack = True
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlmskData() As AjaxControlToolkit.MaskedEditExtender
        Dim ctrl As New AjaxControlToolkit.MaskedEditExtender()
        mskData = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "mskData"
        ctrl.CultureName = "pt-BR"
        ctrl.ClearMaskOnLostFocus = False
        ctrl.Mask = "99/99/9999"
        ctrl.MaskType = AjaxControlToolkit.MaskedEditType.Date
        ctrl.TargetControlID = "txtData"
        ctrl.UserDateFormat = AjaxControlToolkit.MaskedEditUserDateFormat.DayMonthYear
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlimbCalendario() As ImageButton
        Dim ctrl As New ImageButton()
        imbCalendario = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "imbCalendario"
        ctrl.Width = New Unit(21.0R, UnitType.Pixel)
        ctrl.Height = New Unit(21.0R, UnitType.Pixel)
        ctrl.ImageUrl = "~/Imagens/btCAL.gif"
        ctrl.ImageAlign = ImageAlign.AbsBottom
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
    Private Function __BuildControllnkFecharCalendario() As LinkButton
        Dim ctrl As New LinkButton()
        lnkFecharCalendario = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkFecharCalendario"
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
        CType(ctrl, IAttributeAccessor).SetAttribute("style", "position:absolute; top:70px; left:175px; height:175px; width:192px; background-color:#FFFFFF; text-align:right; z-index:0;")
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControlcalendario())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControllnkFecharCalendario())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllnkAtualizar() As LinkButton
        Dim ctrl As New LinkButton()
        lnkAtualizar = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkAtualizar"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        ctrl.CssClass = "PaginasPanelBotaoTexto"
        ctrl.Text = "Atualizar"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblEntrada1() As Label
        Dim ctrl As New Label()
        lblEntrada1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblEntrada1"
        ctrl.Text = "Entrada 1"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtEntrada1() As TextBox
        Dim ctrl As New TextBox()
        txtEntrada1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtEntrada1"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllnkJustificativa1() As LinkButton
        Dim ctrl As New LinkButton()
        lnkJustificativa1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkJustificativa1"
        ctrl.CssClass = "GridHyperlink"
        ctrl.Font.Underline = True
        ctrl.ForeColor = System.Drawing.Color.Blue
        ctrl.Text = "Inserir Justificativa"
        ctrl.OnClientClick = "return abreSelecaoJustificativa(this, 1);"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAjuste() As Label
        Dim ctrl As New Label()
        lblAjuste = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAjuste"
        ctrl.Text = "Ajuste"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAjuste() As TextBox
        Dim ctrl As New TextBox()
        txtAjuste = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAjuste"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 6
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblSaida1() As Label
        Dim ctrl As New Label()
        lblSaida1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblSaida1"
        ctrl.Text = "Saída 1"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtSaida1() As TextBox
        Dim ctrl As New TextBox()
        txtSaida1 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtSaida1"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAbono2() As Label
        Dim ctrl As New Label()
        lblAbono2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAbono2"
        ctrl.Text = "Abono 2"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAbono2() As TextBox
        Dim ctrl As New TextBox()
        txtAbono2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAbono2"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 5
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblEntrada2() As Label
        Dim ctrl As New Label()
        lblEntrada2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblEntrada2"
        ctrl.Text = "Entrada 2"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtEntrada2() As TextBox
        Dim ctrl As New TextBox()
        txtEntrada2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtEntrada2"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllnkJustificativa2() As LinkButton
        Dim ctrl As New LinkButton()
        lnkJustificativa2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkJustificativa2"
        ctrl.CssClass = "GridHyperlink"
        ctrl.Font.Underline = True
        ctrl.ForeColor = System.Drawing.Color.Blue
        ctrl.Text = "Inserir Justificativa"
        ctrl.OnClientClick = "return abreSelecaoJustificativa(this, 2);"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAbono3() As Label
        Dim ctrl As New Label()
        lblAbono3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAbono3"
        ctrl.Text = "Abono 3"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAbono3() As TextBox
        Dim ctrl As New TextBox()
        txtAbono3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAbono3"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 5
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblSaida2() As Label
        Dim ctrl As New Label()
        lblSaida2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblSaida2"
        ctrl.Text = "Saída 2"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtSaida2() As TextBox
        Dim ctrl As New TextBox()
        txtSaida2 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtSaida2"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblAbono4() As Label
        Dim ctrl As New Label()
        lblAbono4 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblAbono4"
        ctrl.Text = "Abono 4"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtAbono4() As TextBox
        Dim ctrl As New TextBox()
        txtAbono4 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtAbono4"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 5
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblEntrada3() As Label
        Dim ctrl As New Label()
        lblEntrada3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblEntrada3"
        ctrl.Text = "Entrada 3"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtEntrada3() As TextBox
        Dim ctrl As New TextBox()
        txtEntrada3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtEntrada3"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllnkJustificativa3() As LinkButton
        Dim ctrl As New LinkButton()
        lnkJustificativa3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkJustificativa3"
        ctrl.CssClass = "GridHyperlink"
        ctrl.Font.Underline = True
        ctrl.ForeColor = System.Drawing.Color.Blue
        ctrl.Text = "Inserir Justificativa"
        ctrl.OnClientClick = "return abreSelecaoJustificativa(this, 3);"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllblSaida3() As Label
        Dim ctrl As New Label()
        lblSaida3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lblSaida3"
        ctrl.Text = "Saída 3"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtSaida3() As TextBox
        Dim ctrl As New TextBox()
        txtSaida3 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtSaida3"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel1() As Label
        Dim ctrl As New Label()
        Label1 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label1"
        ctrl.Text = "Entrada 4"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtEntrada4() As TextBox
        Dim ctrl As New TextBox()
        txtEntrada4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtEntrada4"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllnkJustificativa4() As LinkButton
        Dim ctrl As New LinkButton()
        lnkJustificativa4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkJustificativa4"
        ctrl.CssClass = "GridHyperlink"
        ctrl.Font.Underline = True
        ctrl.ForeColor = System.Drawing.Color.Blue
        ctrl.Text = "Inserir Justificativa"
        ctrl.OnClientClick = "return abreSelecaoJustificativa(this, 4);"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel2() As Label
        Dim ctrl As New Label()
        Label2 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label2"
        ctrl.Text = "Saída 4"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtSaida4() As TextBox
        Dim ctrl As New TextBox()
        txtSaida4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtSaida4"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel3() As Label
        Dim ctrl As New Label()
        Label3 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label3"
        ctrl.Text = "Entrada 5"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtEntrada5() As TextBox
        Dim ctrl As New TextBox()
        txtEntrada5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtEntrada5"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllnkJustificativa5() As LinkButton
        Dim ctrl As New LinkButton()
        lnkJustificativa5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkJustificativa5"
        ctrl.CssClass = "GridHyperlink"
        ctrl.Font.Underline = True
        ctrl.ForeColor = System.Drawing.Color.Blue
        ctrl.Text = "Inserir Justificativa"
        ctrl.OnClientClick = "return abreSelecaoJustificativa(this, 5);"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControlLabel4() As Label
        Dim ctrl As New Label()
        Label4 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "Label4"
        ctrl.Text = "Saída 5"
        ctrl.CssClass = "PaginasLabel"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControltxtSaida5() As TextBox
        Dim ctrl As New TextBox()
        txtSaida5 = ctrl
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "txtSaida5"
        ctrl.CssClass = "PaginasTextBox"
        ctrl.Width = New Unit(50.0R, UnitType.Pixel)
        ctrl.MaxLength = 7
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControldivPonto10() As HtmlGenericControl
        Dim ctrl As New HtmlGenericControl("div")
        divPonto10 = ctrl
        ctrl.TemplateControl = Me
        ctrl.ID = "divPonto10"
        ctrl.Visible = True
        Dim parser As IParserAccessor = ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div style=""width:100%;"">" & vbCrLf & "                            <div id=""entrada4"" style=""width:100%; float:left;"">" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlLabel1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControltxtEntrada4())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControllnkJustificativa4())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & "                            <div id=""saida4"" style=""width:100%; float:left;"">" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlLabel2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControltxtSaida4())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & "                            <div id=""entrada5"" style=""width:100%; float:left;"">" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlLabel3())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControltxtEntrada5())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControllnkJustificativa5())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & "                            <div id=""saida5"" style=""width:100%; float:left;"">" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControlLabel4())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                                <div class=""flutuar"">" & vbCrLf & "                                    "))
        parser.AddParsedSubObject(Me.__BuildControltxtSaida5())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                </div>" & vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div style=""clear:both;""></div>" & vbCrLf & "                    "))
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
        ctrl.Width = New Unit(95.0R, UnitType.Percentage)
        ctrl.MaxLength = 200
        ctrl.Height = New Unit(100.0R, UnitType.Pixel)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control7(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.__BuildControllblData())
        parser.AddParsedSubObject(Me.__BuildControltxtData())
        parser.AddParsedSubObject(Me.__BuildControlmskData())
        parser.AddParsedSubObject(Me.__BuildControlimbCalendario())
        parser.AddParsedSubObject(Me.__BuildControldivCalendario())
        parser.AddParsedSubObject(Me.__BuildControllnkAtualizar())
        parser.AddParsedSubObject(Me.__BuildControllblEntrada1())
        parser.AddParsedSubObject(Me.__BuildControltxtEntrada1())
        parser.AddParsedSubObject(Me.__BuildControllnkJustificativa1())
        parser.AddParsedSubObject(Me.__BuildControllblAjuste())
        parser.AddParsedSubObject(Me.__BuildControltxtAjuste())
        parser.AddParsedSubObject(Me.__BuildControllblSaida1())
        parser.AddParsedSubObject(Me.__BuildControltxtSaida1())
        parser.AddParsedSubObject(Me.__BuildControllblAbono2())
        parser.AddParsedSubObject(Me.__BuildControltxtAbono2())
        parser.AddParsedSubObject(Me.__BuildControllblEntrada2())
        parser.AddParsedSubObject(Me.__BuildControltxtEntrada2())
        parser.AddParsedSubObject(Me.__BuildControllnkJustificativa2())
        parser.AddParsedSubObject(Me.__BuildControllblAbono3())
        parser.AddParsedSubObject(Me.__BuildControltxtAbono3())
        parser.AddParsedSubObject(Me.__BuildControllblSaida2())
        parser.AddParsedSubObject(Me.__BuildControltxtSaida2())
        parser.AddParsedSubObject(Me.__BuildControllblAbono4())
        parser.AddParsedSubObject(Me.__BuildControltxtAbono4())
        parser.AddParsedSubObject(Me.__BuildControllblEntrada3())
        parser.AddParsedSubObject(Me.__BuildControltxtEntrada3())
        parser.AddParsedSubObject(Me.__BuildControllnkJustificativa3())
        parser.AddParsedSubObject(Me.__BuildControllblSaida3())
        parser.AddParsedSubObject(Me.__BuildControltxtSaida3())
        parser.AddParsedSubObject(Me.__BuildControldivPonto10())
        parser.AddParsedSubObject(Me.__BuildControllblObservacao())
        parser.AddParsedSubObject(Me.__BuildControltxtObservacao())
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __Render__control7))
    End Sub

    Private Sub __Render__control7(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "                <div style=""height: 25px; margin-top: 5px; "">" & vbCrLf & "                    <div style=""float:left;vertical-align: bottom;"">" & vbCrLf & "                        ")
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & "                        ")
        parameterContainer.Controls(3).RenderControl(__w)
        __w.Write(vbCrLf & "                        <div style=""vertical-align: bottom;"">" & vbCrLf & "                            ")
        parameterContainer.Controls(4).RenderControl(__w)
        __w.Write(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div style=""float:left; margin-left:10px;"">" & vbCrLf & "                        ")
        parameterContainer.Controls(5).RenderControl(__w)
        __w.Write(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                <div id=""batidas"" style=""width:100%; clear:both; padding-top:10px;"">" & vbCrLf & "                    <div style=""width:100%;"">" & vbCrLf & "                        <div id=""entrada1"" style=""width:49%; float:left;"">" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(6).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(7).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(8).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                " & vbCrLf & "                        <div id=""ajuste"" style=""width:49%; float:left;"">" & vbCrLf & "                            ")
        parameterContainer.Controls(9).RenderControl(__w)
        __w.Write(vbCrLf & "                            ")
        parameterContainer.Controls(10).RenderControl(__w)
        __w.Write(vbCrLf & "                        </div>" & vbCrLf & "                        <div id=""saida1"" style=""width:49%; float:left;"">" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(11).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(12).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div id=""abono2"" style=""width:49%; float:left;"">" & vbCrLf & "                            ")
        parameterContainer.Controls(13).RenderControl(__w)
        __w.Write(vbCrLf & "                            ")
        parameterContainer.Controls(14).RenderControl(__w)
        __w.Write(vbCrLf & "                        </div>" & vbCrLf & "                        <div id=""entrada2"" style=""width:49%; float:left;"">" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(15).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(16).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(17).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                " & vbCrLf & "                        <div id=""abono3"" style=""width:49%; float:left;"">" & vbCrLf & "                            ")
        parameterContainer.Controls(18).RenderControl(__w)
        __w.Write(vbCrLf & "                            ")
        parameterContainer.Controls(19).RenderControl(__w)
        __w.Write(vbCrLf & "                        </div>" & vbCrLf & "                        <div id=""saida2"" style=""width:49%; float:left;"">" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(20).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(21).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div id=""abono4"" style=""width:49%; float:left;"">" & vbCrLf & "                            ")
        parameterContainer.Controls(22).RenderControl(__w)
        __w.Write(vbCrLf & "                            ")
        parameterContainer.Controls(23).RenderControl(__w)
        __w.Write(vbCrLf & "                        </div>" & vbCrLf & "                        <div id=""entrada3"" style=""width:100%; float:left;"">" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(24).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(25).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(26).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div id=""saida3"" style=""width:100%; float:left;"">" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(27).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>" & vbCrLf & "                            <div class=""flutuar"">" & vbCrLf & "                                ")
        parameterContainer.Controls(28).RenderControl(__w)
        __w.Write(vbCrLf & "                            </div>")
        If CBool(Me.Session("EspecialPontoDezBatidas")) Then
            __w.Write(vbCrLf & "                        <div style=""clear:both;""></div>")
        End If
        __w.Write(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    ")
        parameterContainer.Controls(29).RenderControl(__w)
        __w.Write(vbCrLf & "                    <div id=""obs"" style=""width:100%; margin-top:10px;"">" & vbCrLf & "                        ")
        parameterContainer.Controls(30).RenderControl(__w)
        __w.Write(vbCrLf & "                        <br />" & vbCrLf & "                        ")
        parameterContainer.Controls(31).RenderControl(__w)
        __w.Write(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                ")
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control9() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "imbCalendario"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control8(ByVal __ctrl As UpdatePanelTriggerCollection)
        __ctrl.Add(Me.__BuildControl__control9())
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlupdCalendario() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        updCalendario = ctrl
        ctrl.TemplateControl = Me
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control7))
        ctrl.ID = "updCalendario"
        Me.__BuildControl__control8(ctrl.Triggers)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControllnkSalvar() As LinkButton
        Dim ctrl As New LinkButton()
        lnkSalvar = ctrl
        ctrl.TemplateControl = Me
        ctrl.ApplyStyleSheetSkin(Me)
        ctrl.ID = "lnkSalvar"
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        ctrl.CssClass = "PaginasPanelBotaoTexto"
        ctrl.Text = "Salvar"
        ctrl.OnClientClick = "return validaObservacao();"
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
        ctrl.Width = New Unit(75.0R, UnitType.Pixel)
        ctrl.CssClass = "PaginasPanelBotaoTexto"
        ctrl.Text = "Voltar"
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control3(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 10px 10px;"">" & vbCrLf & "                <div id=""cabecalhos"" style=""height:60px; width:100%;"">" & vbCrLf & "                    <div id=""titulo"" style=""height:40px;"">" & vbCrLf & "                        "))
        parser.AddParsedSubObject(Me.__BuildControllblTitulo())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "                "))
        parser.AddParsedSubObject(Me.__BuildControlupdResposta())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                "))
        parser.AddParsedSubObject(Me.__BuildControlcabecalho())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                "))
        parser.AddParsedSubObject(Me.__BuildControlupdCalendario())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                    <div style=""width:100%; margin-top:10px; height:40px; clear:both;"">" & vbCrLf & "                        <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControllnkSalvar())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                        <div class=""PaginasPanelBotaoBorda"" style=""width:75px; margin-left:7px; float:left;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
        parser.AddParsedSubObject(Me.__BuildControllnkVoltar())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>    " & vbCrLf & "        "))
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control11() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "lnkSalvar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()>
    Private Function __BuildControl__control12() As AsyncPostBackTrigger
        Dim trigger As New AsyncPostBackTrigger()
        trigger.ControlID = "lnkAtualizar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControl__control10(ByVal __ctrl As UpdatePanelTriggerCollection)
        __ctrl.Add(Me.__BuildControl__control11())
        __ctrl.Add(Me.__BuildControl__control12())
    End Sub

    <DebuggerNonUserCode()>
    Private Function __BuildControlupdPagina() As UpdatePanel
        Dim ctrl As New UpdatePanel()
        updPagina = ctrl
        ctrl.TemplateControl = Me
        ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
        ctrl.ID = "updPagina"
        ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
        ctrl.ChildrenAsTriggers = False
        Me.__BuildControl__control10(ctrl.Triggers)
        Return ctrl
    End Function

    <DebuggerNonUserCode()>
    Private Sub __BuildControlContentBody(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(Me.__BuildControlhidBloq())
        parser.AddParsedSubObject(Me.__BuildControlupdCarregando())
        parser.AddParsedSubObject(Me.__BuildControlupdPagina())
        __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf __RenderContentBody))
    End Sub

    Private Sub __RenderContentBody(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
        __w.Write(vbCrLf & "    ")
        parameterContainer.Controls(0).RenderControl(__w)
        __w.Write(vbCrLf & vbCrLf & "    <div style=""height: 1px; float:left; position: relative;"">" & vbCrLf & "        ")
        parameterContainer.Controls(1).RenderControl(__w)
        __w.Write(vbCrLf & "    </div>" & vbCrLf & "    " & vbCrLf & "    ")
        parameterContainer.Controls(2).RenderControl(__w)
        __w.Write(vbCrLf & vbCrLf & "   <script language=""javascript"" type=""text/javascript"">" & vbCrLf & "        " & vbCrLf & "       var arr = new Array(10);" & vbCrLf & "       var arrB = new Array(10);" & vbCrLf & "       var perm = document.getElementById('")
        __w.Write(hidBloq.ClientID)
        __w.Write("').value;" & vbCrLf & "       " & vbCrLf & "       arr[0] = """)
        __w.Write(txtEntrada1.ClientID)
        __w.Write("""" & vbCrLf & "       arr[1] = """)
        __w.Write(txtSaida1.ClientID)
        __w.Write("""" & vbCrLf & "       arr[2] = """)
        __w.Write(txtEntrada2.ClientID)
        __w.Write("""" & vbCrLf & "       arr[3] = """)
        __w.Write(txtSaida2.ClientID)
        __w.Write("""" & vbCrLf & "       arr[4] = """)
        __w.Write(txtEntrada3.ClientID)
        __w.Write("""" & vbCrLf & "       arr[5] = """)
        __w.Write(txtSaida3.ClientID)
        __w.Write("""" & vbCrLf & "       arr[6] = """)
        __w.Write(txtEntrada4.ClientID)
        __w.Write("""" & vbCrLf & "       arr[7] = """)
        __w.Write(txtSaida4.ClientID)
        __w.Write("""" & vbCrLf & "       arr[8] = """)
        __w.Write(txtEntrada5.ClientID)
        __w.Write("""" & vbCrLf & "       arr[9] = """)
        __w.Write(txtSaida5.ClientID)
        __w.Write("""" & vbCrLf & "       " & vbCrLf & "       bloq();" & vbCrLf & "       " & vbCrLf & "       function bloq() { " & vbCrLf & "          // Marcos 29/07 - bloqueia Justif." & vbCrLf & "           if (perm == 'False') { " & vbCrLf & "               " & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa1.ClientID)
        __w.Write("').disabled = false;" & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa2.ClientID)
        __w.Write("').disabled = false;" & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa3.ClientID)
        __w.Write("').disabled = false;" & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa4.ClientID)
        __w.Write("').disabled = false;" & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa5.ClientID)
        __w.Write("').disabled = false;" & vbCrLf & "              " & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa1.ClientID)
        __w.Write("').style.color = ""Blue"";" & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa2.ClientID)
        __w.Write("').style.color = ""Blue"";" & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa3.ClientID)
        __w.Write("').style.color = ""Blue"";" & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa4.ClientID)
        __w.Write("').style.color = ""Blue"";" & vbCrLf & "              document.getElementById('")
        __w.Write(lnkJustificativa5.ClientID)
        __w.Write("').style.color = ""Blue"";" & vbCrLf & "           }" & vbCrLf & "           else {" & vbCrLf & "              if (document.getElementById(arr[0]).disabled == true || document.getElementById(arr[1]).disabled == true ) {" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa1.ClientID)
        __w.Write("').disabled = true;" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa1.ClientID)
        __w.Write("').style.color = ""#CCCCCC"";" & vbCrLf & "                 " & vbCrLf & "              }" & vbCrLf & "              if (document.getElementById(arr[2]).disabled == true || document.getElementById(arr[3]).disabled == true ) {" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa2.ClientID)
        __w.Write("').disabled = true;" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa2.ClientID)
        __w.Write("').style.color = ""#CCCCCC"";" & vbCrLf & "                 " & vbCrLf & "              }" & vbCrLf & "              if (document.getElementById(arr[4]).disabled == true || document.getElementById(arr[5]).disabled == true ) {" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa3.ClientID)
        __w.Write("').disabled = true;" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa3.ClientID)
        __w.Write("').style.color = ""#CCCCCC"";" & vbCrLf & vbCrLf & "              }" & vbCrLf & "              if (document.getElementById(arr[6]).disabled == true || document.getElementById(arr[7]).disabled == true ) {" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa4.ClientID)
        __w.Write("').disabled = true;" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa4.ClientID)
        __w.Write("').style.color = ""#CCCCCC"";" & vbCrLf & vbCrLf & "              }" & vbCrLf & "              if (document.getElementById(arr[8]).disabled == true || document.getElementById(arr[9]).disabled == true ) {" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa5.ClientID)
        __w.Write("').disabled = true;" & vbCrLf & "                 document.getElementById('")
        __w.Write(lnkJustificativa5.ClientID)
        __w.Write("').style.color = ""#CCCCCC"";" & vbCrLf & vbCrLf & "              }" & vbCrLf & "           }" & vbCrLf & "       }" & vbCrLf & "   </script>" & vbCrLf)
    End Sub

    <DebuggerNonUserCode()>
    Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgalterarbatidas_aspx)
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
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()>
    Public Overrides Function GetTypeHashCode() As Integer
        Return 312058250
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
