Option Strict On
Option Explicit On

Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP
<Global.System.Runtime.CompilerServices.CompilerGlobalScope()> _
Public Class paginas_pgsolicitacoesfuncionario_aspx
    Inherits Global.Paginas_pgSolicitacoesFuncionario
    ' Served as a synchronous handler (Mono has no AspCompat request mode), with the session the page uses.
    Implements System.Web.SessionState.IRequiresSessionState

    Private Shared __initialized As Boolean

    Private Shared __stringResource As Object

    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Dim dependencies() As String
        Me.AppRelativeVirtualPath = "~/Paginas/pgSolicitacoesFuncionario.aspx"
        If (paginas_pgsolicitacoesfuncionario_aspx.__initialized = False) Then
            dependencies = New String(7) {}
            dependencies(0) = "~/Paginas/pgSolicitacoesFuncionario.aspx"
            dependencies(1) = "~/Paginas/MasterPage.master"
            dependencies(2) = "~/Paginas/MasterPage.master.vb"
            dependencies(3) = "~/Paginas/Menu.ascx"
            dependencies(4) = "~/Paginas/Menu.ascx.vb"
            dependencies(5) = "~/Paginas/pgSolicitacoesFuncionario.aspx.vb"
            dependencies(6) = "~/Paginas/DadosUsuario.ascx"
            dependencies(7) = "~/Paginas/DadosUsuario.ascx.vb"
            paginas_pgsolicitacoesfuncionario_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            paginas_pgsolicitacoesfuncionario_aspx.__initialized = True
        End If
        Me.Server.ScriptTimeout = 30000000
        Me.AspCompatMode = True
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
    Private Function __BuildControllblTitulo() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.lblTitulo = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblTitulo"
        __ctrl.Text = "Minhas Solicitações"
        __ctrl.CssClass = "PaginasTitulo"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllblResposta() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.lblResposta = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblResposta"
        __ctrl.Text = ""
        __ctrl.CssClass = "LabelResposta"
        __ctrl.ForeColor = System.Drawing.Color.Red
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""resposta"" style=""height:30px; text-align:center; vertical-align:middle;"">" & vbCrLf & "                    "))
        __ctrl1 = Me.__BuildControllblResposta()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlupdResposta() As UpdatePanel
        Dim __ctrl As UpdatePanel
        __ctrl = New UpdatePanel()
        Me.updResposta = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
        __ctrl.ID = "updResposta"
        __ctrl.UpdateMode = UpdatePanelUpdateMode.Always
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlcabecalho() As paginas_dadosusuario_ascx
        Dim __ctrl As paginas_dadosusuario_ascx
        __ctrl = New paginas_dadosusuario_ascx()
        Me.cabecalho = __ctrl
        __ctrl.InitializeAsUserControl(Me.Page)
        __ctrl.ID = "cabecalho"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllblPendente() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.lblPendente = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblPendente"
        __ctrl.CssClass = "PaginasLabel"
        __ctrl.Text = "Estado"
        __ctrl.Width = New Unit(50R, UnitType.Pixel)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlcboESTADO() As DropDownList
        Dim __ctrl As DropDownList
        __ctrl = New DropDownList()
        Me.cboESTADO = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "cboESTADO"
        __ctrl.CssClass = "PaginasTextBox"
        __ctrl.Width = New Unit(150R, UnitType.Pixel)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllblPeriodo() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.lblPeriodo = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblPeriodo"
        __ctrl.CssClass = "PaginasLabel"
        __ctrl.Text = "Período"
        __ctrl.Width = New Unit(75R, UnitType.Pixel)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtPeriodoIni() As TextBox
        Dim __ctrl As TextBox
        __ctrl = New TextBox()
        Me.txtPeriodoIni = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "txtPeriodoIni"
        __ctrl.CssClass = "PaginasTextBox"
        __ctrl.Width = New Unit(75R, UnitType.Pixel)
        __ctrl.AutoPostBack = True
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlmskPeriodoIni() As AjaxControlToolkit.MaskedEditExtender
        Dim __ctrl As AjaxControlToolkit.MaskedEditExtender
        __ctrl = New AjaxControlToolkit.MaskedEditExtender()
        Me.mskPeriodoIni = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "mskPeriodoIni"
        __ctrl.CultureName = "pt-BR"
        __ctrl.ClearMaskOnLostFocus = False
        __ctrl.Mask = "99/99/9999"
        __ctrl.MaskType = AjaxControlToolkit.MaskedEditType.Date
        __ctrl.TargetControlID = "txtPeriodoIni"
        __ctrl.UserDateFormat = AjaxControlToolkit.MaskedEditUserDateFormat.DayMonthYear
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlimbCalendarioIni() As ImageButton
        Dim __ctrl As ImageButton
        __ctrl = New ImageButton()
        Me.imbCalendarioIni = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "imbCalendarioIni"
        __ctrl.Width = New Unit(21R, UnitType.Pixel)
        __ctrl.Height = New Unit(21R, UnitType.Pixel)
        __ctrl.ImageUrl = "~/Imagens/btCAL.gif"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllblAte() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        Me.lblAte = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblAte"
        __ctrl.CssClass = "PaginasLabel"
        __ctrl.Text = "até"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtPeriodoFim() As TextBox
        Dim __ctrl As TextBox
        __ctrl = New TextBox()
        Me.txtPeriodoFim = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "txtPeriodoFim"
        __ctrl.CssClass = "PaginasTextBox"
        __ctrl.Width = New Unit(75R, UnitType.Pixel)
        __ctrl.AutoPostBack = True
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlmskPeriodoFim() As AjaxControlToolkit.MaskedEditExtender
        Dim __ctrl As AjaxControlToolkit.MaskedEditExtender
        __ctrl = New AjaxControlToolkit.MaskedEditExtender()
        Me.mskPeriodoFim = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "mskPeriodoFim"
        __ctrl.CultureName = "pt-BR"
        __ctrl.ClearMaskOnLostFocus = False
        __ctrl.Mask = "99/99/9999"
        __ctrl.MaskType = AjaxControlToolkit.MaskedEditType.Date
        __ctrl.TargetControlID = "txtPeriodoFim"
        __ctrl.UserDateFormat = AjaxControlToolkit.MaskedEditUserDateFormat.DayMonthYear
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlimbCalendarioFim() As ImageButton
        Dim __ctrl As ImageButton
        __ctrl = New ImageButton()
        Me.imbCalendarioFim = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "imbCalendarioFim"
        __ctrl.Width = New Unit(21R, UnitType.Pixel)
        __ctrl.Height = New Unit(21R, UnitType.Pixel)
        __ctrl.ImageUrl = "~/Imagens/btCAL.gif"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlhidTipoData() As HiddenField
        Dim __ctrl As HiddenField
        __ctrl = New HiddenField()
        Me.hidTipoData = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hidTipoData"
        __ctrl.Value = "0"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control3(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __ctrl2 As TextBox
        Dim __ctrl3 As AjaxControlToolkit.MaskedEditExtender
        Dim __ctrl4 As ImageButton
        Dim __ctrl5 As Label
        Dim __ctrl6 As TextBox
        Dim __ctrl7 As AjaxControlToolkit.MaskedEditExtender
        Dim __ctrl8 As ImageButton
        Dim __ctrl9 As HiddenField
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""periodo"" style=""position:relative; width:370px; float:left;"">" & vbCrLf & "                        <div style=""float:left; width:85px; margin-top:7px;"">" & vbCrLf & "                            "))
        __ctrl1 = Me.__BuildControllblPeriodo()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div style=""float:left; width:90px;"">" & vbCrLf & "                            "))
        __ctrl2 = Me.__BuildControltxtPeriodoIni()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        __ctrl3 = Me.__BuildControlmskPeriodoIni()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div style=""float:left; width:50px;"">" & vbCrLf & "                            "))
        __ctrl4 = Me.__BuildControlimbCalendarioIni()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        __ctrl5 = Me.__BuildControllblAte()
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        <div style=""float:left; width:90px;"">" & vbCrLf & "                            "))
        __ctrl6 = Me.__BuildControltxtPeriodoFim()
        __parser.AddParsedSubObject(__ctrl6)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
        __ctrl7 = Me.__BuildControlmskPeriodoFim()
        __parser.AddParsedSubObject(__ctrl7)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                        "))
        __ctrl8 = Me.__BuildControlimbCalendarioFim()
        __parser.AddParsedSubObject(__ctrl8)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        __ctrl9 = Me.__BuildControlhidTipoData()
        __parser.AddParsedSubObject(__ctrl9)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control5() As AsyncPostBackTrigger
        Dim __ctrl As AsyncPostBackTrigger
        __ctrl = New AsyncPostBackTrigger()
        __ctrl.ControlID = "calendario"
        __ctrl.EventName = "SelectionChanged"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control4(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim __ctrl1 As AsyncPostBackTrigger = Me.__BuildControl__control5()
        __ctrl.Add(__ctrl1)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlupdDatas() As UpdatePanel
        Dim __ctrl As UpdatePanel
        __ctrl = New UpdatePanel()
        Me.updDatas = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control3))
        __ctrl.ID = "updDatas"
        __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
        Me.__BuildControl__control4(__ctrl.Triggers)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllnkAtualizar() As LinkButton
        Dim __ctrl As LinkButton
        __ctrl = New LinkButton()
        Me.lnkAtualizar = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lnkAtualizar"
        __ctrl.Width = New Unit(75R, UnitType.Pixel)
        __ctrl.CssClass = "PaginasPanelBotaoTexto"
        __ctrl.Text = "Atualizar"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlcalendario() As System.Web.UI.WebControls.Calendar
        Dim __ctrl As System.Web.UI.WebControls.Calendar
        __ctrl = New System.Web.UI.WebControls.Calendar()
        Me.calendario = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "calendario"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllnkCalendarioFechar() As LinkButton
        Dim __ctrl As LinkButton
        __ctrl = New LinkButton()
        Me.lnkCalendarioFechar = __ctrl
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lnkCalendarioFechar"
        __ctrl.Text = "Fechar"
        __ctrl.CssClass = "GridHyperlink"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldivCalendario() As HtmlGenericControl
        Dim __ctrl As HtmlGenericControl
        __ctrl = New HtmlGenericControl("div")
        Me.divCalendario = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ID = "divCalendario"
        CType(__ctrl, IAttributeAccessor).SetAttribute("style", "top:110px; height:175px; width:192px; background-color:#FFFFFF; position:absolute; text-align:right; z-index:5; display:none;")
        Dim __ctrl1 As System.Web.UI.WebControls.Calendar
        Dim __ctrl2 As LinkButton
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        __ctrl1 = Me.__BuildControlcalendario()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        __ctrl2 = Me.__BuildControllnkCalendarioFechar()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control6(ByVal __ctrl As Control)
        Dim __ctrl1 As HtmlGenericControl
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __ctrl1 = Me.__BuildControldivCalendario()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control8() As AsyncPostBackTrigger
        Dim __ctrl As AsyncPostBackTrigger
        __ctrl = New AsyncPostBackTrigger()
        __ctrl.ControlID = "imbCalendarioIni"
        __ctrl.EventName = "Click"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control9() As AsyncPostBackTrigger
        Dim __ctrl As AsyncPostBackTrigger
        __ctrl = New AsyncPostBackTrigger()
        __ctrl.ControlID = "imbCalendarioFim"
        __ctrl.EventName = "Click"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control7(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim __ctrl1 As AsyncPostBackTrigger = Me.__BuildControl__control8()
        __ctrl.Add(__ctrl1)
        Dim __ctrl2 As AsyncPostBackTrigger = Me.__BuildControl__control9()
        __ctrl.Add(__ctrl2)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlupdCalendario() As UpdatePanel
        Dim __ctrl As UpdatePanel
        __ctrl = New UpdatePanel()
        Me.updCalendario = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
        __ctrl.ID = "updCalendario"
        __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
        Me.__BuildControl__control7(__ctrl.Triggers)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control11(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "GridLinhaSelecionada"
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control12(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "GridCabecalho"
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control13(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "GridLinhaClara"
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control14(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "GridLinhaEscura"
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control18() As HiddenField
        Dim __ctrl As HiddenField
        __ctrl = New HiddenField()
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hidID"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control18
        Return __ctrl
    End Function

    Public Sub __DataBinding__control18(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HiddenField = CType(sender, HiddenField)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Me.Eval("id"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control19() As HiddenField
        Dim __ctrl As HiddenField
        __ctrl = New HiddenField()
        __ctrl.TemplateControl = Me
        __ctrl.ID = "hidTipo"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control19
        Return __ctrl
    End Function

    Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As HiddenField = CType(sender, HiddenField)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Value = System.Convert.ToString(Me.Eval("tipo"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control17(ByVal __ctrl As Control)
        Dim __ctrl1, __ctrl2 As HiddenField
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control18()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl2 = Me.__BuildControl__control19()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control20(ByVal __ctrl As TableItemStyle)
        __ctrl.Height = New Unit(18R, UnitType.Pixel)
        __ctrl.Width = New Unit(0R, UnitType.Pixel)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control16() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control17), Nothing)
        Me.__BuildControl__control20(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control23() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblData"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control23
        Return __ctrl
    End Function

    Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(CDate(Me.Eval("data")).ToString("dd/MM/yy"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control22(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control23()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control24(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(80R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control21() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control22), Nothing)
        __ctrl.HeaderText = "Data"
        Me.__BuildControl__control24(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control27() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblEntrada1"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control27
        Return __ctrl
    End Function

    Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("entrada1"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control26(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control27()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control28(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control25() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control26), Nothing)
        __ctrl.HeaderText = "Entrada 1"
        Me.__BuildControl__control28(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control31() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblSaida1"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control31
        Return __ctrl
    End Function

    Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("saida1"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control30(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control31()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control32(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control29() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control30), Nothing)
        __ctrl.HeaderText = "Saída 1"
        Me.__BuildControl__control32(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control35() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblEntrada2"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control35
        Return __ctrl
    End Function

    Public Sub __DataBinding__control35(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("entrada2"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control34(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control35()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control36(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control33() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control34), Nothing)
        __ctrl.HeaderText = "Entrada 2"
        Me.__BuildControl__control36(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control39() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblSaida2"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control39
        Return __ctrl
    End Function

    Public Sub __DataBinding__control39(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("saida2"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control38(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control39()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control40(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control37() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control38), Nothing)
        __ctrl.HeaderText = "Saída 2"
        Me.__BuildControl__control40(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control43() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblEntrada3"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control43
        Return __ctrl
    End Function

    Public Sub __DataBinding__control43(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("entrada3"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control42(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control43()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control44(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control41() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control42), Nothing)
        __ctrl.HeaderText = "Entrada 3"
        Me.__BuildControl__control44(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control47() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblSaida3"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control47
        Return __ctrl
    End Function

    Public Sub __DataBinding__control47(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("saida3"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control46(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control47()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control48(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control45() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control46), Nothing)
        __ctrl.HeaderText = "Saída 3"
        Me.__BuildControl__control48(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control51() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblEntrada4"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control51
        Return __ctrl
    End Function

    Public Sub __DataBinding__control51(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("entrada4"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control50(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control51()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control52(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control49() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control50), Nothing)
        __ctrl.HeaderText = "Entrada 4"
        Me.__BuildControl__control52(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control55() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblSaida4"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control55
        Return __ctrl
    End Function

    Public Sub __DataBinding__control55(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("saida4"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control54(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control55()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control56(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control53() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control54), Nothing)
        __ctrl.HeaderText = "Saída 4"
        Me.__BuildControl__control56(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control59() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblEntrada5"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control59
        Return __ctrl
    End Function

    Public Sub __DataBinding__control59(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("entrada5"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control58(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control59()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control60(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control57() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control58), Nothing)
        __ctrl.HeaderText = "Entrada 5"
        Me.__BuildControl__control60(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control63() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblSaida5"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control63
        Return __ctrl
    End Function

    Public Sub __DataBinding__control63(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("saida5"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control62(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control63()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control64(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control61() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control62), Nothing)
        __ctrl.HeaderText = "Saída 5"
        Me.__BuildControl__control64(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control67() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblAjuste"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control67
        Return __ctrl
    End Function

    Public Sub __DataBinding__control67(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("ajuste"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control66(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control67()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control68(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control65() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control66), Nothing)
        __ctrl.HeaderText = "Ajuste"
        Me.__BuildControl__control68(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control71() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblAbono2"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control71
        Return __ctrl
    End Function

    Public Sub __DataBinding__control71(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("abono2"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control70(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control71()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control72(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control69() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control70), Nothing)
        __ctrl.HeaderText = "Abono 2"
        Me.__BuildControl__control72(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control75() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblAbono3"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control75
        Return __ctrl
    End Function

    Public Sub __DataBinding__control75(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("abono3"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control74(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control75()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control76(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control73() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control74), Nothing)
        __ctrl.HeaderText = "Abono 3"
        Me.__BuildControl__control76(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control79() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblAbono4"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control79
        Return __ctrl
    End Function

    Public Sub __DataBinding__control79(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("abono4"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control78(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control79()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control80(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control77() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control78), Nothing)
        __ctrl.HeaderText = "Abono 4"
        Me.__BuildControl__control80(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control83() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblObs"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control83
        Return __ctrl
    End Function

    Public Sub __DataBinding__control83(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("obs_tela"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control82(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control83()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control84(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(250R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control81() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control82), Nothing)
        __ctrl.HeaderText = "Observação"
        Me.__BuildControl__control84(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control87() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblSolicitacao"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control87
        Return __ctrl
    End Function

    Public Sub __DataBinding__control87(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(CDate(Me.Eval("data_solicitacao")).ToString("dd/MM/yy"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control86(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control87()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control88(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(80R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control85() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control86), Nothing)
        __ctrl.HeaderText = "Data Solicitação"
        Me.__BuildControl__control88(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control91() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblDataAceite"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control91
        Return __ctrl
    End Function

    Public Sub __DataBinding__control91(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("data_aceite_string"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control90(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control91()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control92(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(80R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control89() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control90), Nothing)
        __ctrl.HeaderText = "Data Aceito/Descartado"
        Me.__BuildControl__control92(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control95() As Label
        Dim __ctrl As Label
        __ctrl = New Label()
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "lblSolicitante"
        __ctrl.CssClass = "PaginasLabel"
        AddHandler __ctrl.DataBinding, AddressOf Me.__DataBinding__control95
        Return __ctrl
    End Function

    Public Sub __DataBinding__control95(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim dataBindingExpressionBuilderTarget As Label = CType(sender, Label)
        Dim Container As IDataItemContainer = CType(CType(dataBindingExpressionBuilderTarget.BindingContainer, Object), IDataItemContainer)
        dataBindingExpressionBuilderTarget.Text = System.Convert.ToString(Me.Eval("solicitante"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control94(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        __ctrl1 = Me.__BuildControl__control95()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control96(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(250R, UnitType.Pixel)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control93() As TemplateField
        Dim __ctrl As TemplateField
        __ctrl = New TemplateField()
        __ctrl.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control94), Nothing)
        __ctrl.HeaderText = "Solicitante"
        Me.__BuildControl__control96(__ctrl.ItemStyle)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control15(ByVal __ctrl As DataControlFieldCollection)
        Dim __ctrl1 As TemplateField = Me.__BuildControl__control16()
        __ctrl.Add(__ctrl1)
        Dim __ctrl2 As TemplateField = Me.__BuildControl__control21()
        __ctrl.Add(__ctrl2)
        Dim __ctrl3 As TemplateField = Me.__BuildControl__control25()
        __ctrl.Add(__ctrl3)
        Dim __ctrl4 As TemplateField = Me.__BuildControl__control29()
        __ctrl.Add(__ctrl4)
        Dim __ctrl5 As TemplateField = Me.__BuildControl__control33()
        __ctrl.Add(__ctrl5)
        Dim __ctrl6 As TemplateField = Me.__BuildControl__control37()
        __ctrl.Add(__ctrl6)
        Dim __ctrl7 As TemplateField = Me.__BuildControl__control41()
        __ctrl.Add(__ctrl7)
        Dim __ctrl8 As TemplateField = Me.__BuildControl__control45()
        __ctrl.Add(__ctrl8)
        Dim __ctrl9 As TemplateField = Me.__BuildControl__control49()
        __ctrl.Add(__ctrl9)
        Dim __ctrl10 As TemplateField = Me.__BuildControl__control53()
        __ctrl.Add(__ctrl10)
        Dim __ctrl11 As TemplateField = Me.__BuildControl__control57()
        __ctrl.Add(__ctrl11)
        Dim __ctrl12 As TemplateField = Me.__BuildControl__control61()
        __ctrl.Add(__ctrl12)
        Dim __ctrl13 As TemplateField = Me.__BuildControl__control65()
        __ctrl.Add(__ctrl13)
        Dim __ctrl14 As TemplateField = Me.__BuildControl__control69()
        __ctrl.Add(__ctrl14)
        Dim __ctrl15 As TemplateField = Me.__BuildControl__control73()
        __ctrl.Add(__ctrl15)
        Dim __ctrl16 As TemplateField = Me.__BuildControl__control77()
        __ctrl.Add(__ctrl16)
        Dim __ctrl17 As TemplateField = Me.__BuildControl__control81()
        __ctrl.Add(__ctrl17)
        Dim __ctrl18 As TemplateField = Me.__BuildControl__control85()
        __ctrl.Add(__ctrl18)
        Dim __ctrl19 As TemplateField = Me.__BuildControl__control89()
        __ctrl.Add(__ctrl19)
        Dim __ctrl20 As TemplateField = Me.__BuildControl__control93()
        __ctrl.Add(__ctrl20)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlgrvGrade() As GridView
        Dim __ctrl As GridView
        __ctrl = New GridView()
        Me.grvGrade = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ApplyStyleSheetSkin(Me)
        __ctrl.ID = "grvGrade"
        __ctrl.CssClass = "GridListagem"
        __ctrl.UseAccessibleHeader = False
        __ctrl.CellSpacing = 1
        __ctrl.GridLines = GridLines.None
        __ctrl.AutoGenerateColumns = False
        __ctrl.AllowPaging = True
        __ctrl.PageSize = 13
        Me.__BuildControl__control11(__ctrl.SelectedRowStyle)
        Me.__BuildControl__control12(__ctrl.HeaderStyle)
        Me.__BuildControl__control13(__ctrl.RowStyle)
        Me.__BuildControl__control14(__ctrl.AlternatingRowStyle)
        Me.__BuildControl__control15(__ctrl.Columns)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control10(ByVal __ctrl As Control)
        Dim __ctrl1 As GridView
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        __ctrl1 = Me.__BuildControlgrvGrade()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control98() As AsyncPostBackTrigger
        Dim __ctrl As AsyncPostBackTrigger
        __ctrl = New AsyncPostBackTrigger()
        __ctrl.ControlID = "lnkAtualizar"
        __ctrl.EventName = "Click"
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control97(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim __ctrl1 As AsyncPostBackTrigger = Me.__BuildControl__control98()
        __ctrl.Add(__ctrl1)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlupdGrade() As UpdatePanel
        Dim __ctrl As UpdatePanel
        __ctrl = New UpdatePanel()
        Me.updGrade = __ctrl
        __ctrl.TemplateControl = Me
        __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control10))
        __ctrl.ID = "updGrade"
        __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
        Me.__BuildControl__control97(__ctrl.Triggers)
        Return __ctrl
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlContent2(ByVal __ctrl As Control)
        Dim __ctrl1 As Label
        Dim __ctrl2 As UpdatePanel
        Dim __ctrl3 As paginas_dadosusuario_ascx
        Dim __ctrl4 As Label
        Dim __ctrl5 As DropDownList
        Dim __ctrl6 As UpdatePanel
        Dim __ctrl7 As LinkButton
        Dim __ctrl8, __ctrl9 As UpdatePanel
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "        <div id=""titulo"" style=""height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;"">" & vbCrLf & "            "))
        __ctrl1 = Me.__BuildControllblTitulo()
        __parser.AddParsedSubObject(__ctrl1)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        "))
        __ctrl2 = Me.__BuildControlupdResposta()
        __parser.AddParsedSubObject(__ctrl2)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div style=""clear:both""></div>" & vbCrLf & vbCrLf & "        "))
        __ctrl3 = Me.__BuildControlcabecalho()
        __parser.AddParsedSubObject(__ctrl3)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        <div style=""float:left; width:85px; margin-top:7px;"">" & vbCrLf & "            "))
        __ctrl4 = Me.__BuildControllblPendente()
        __parser.AddParsedSubObject(__ctrl4)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div style=""float:left; width:90px;"">" & vbCrLf & "            "))
        __ctrl5 = Me.__BuildControlcboESTADO()
        __parser.AddParsedSubObject(__ctrl5)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div style=""clear:left""></div>" & vbCrLf & vbCrLf & "         <div id=""divbotoes"" style="" height:30px; width:100%;"">" & vbCrLf & "            "))
        __ctrl6 = Me.__BuildControlupdDatas()
        __parser.AddParsedSubObject(__ctrl6)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & vbCrLf & " " & vbCrLf & "            " & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
        __ctrl7 = Me.__BuildControllnkAtualizar()
        __parser.AddParsedSubObject(__ctrl7)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "       " & vbCrLf & "            " & vbCrLf & "            " & vbCrLf & "            "))
        __ctrl8 = Me.__BuildControlupdCalendario()
        __parser.AddParsedSubObject(__ctrl8)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        <div id=""grade"" style=""position:relative; width:100%; overflow:auto; height:353px;"">" & vbCrLf & "            "))
        __ctrl9 = Me.__BuildControlupdGrade()
        __parser.AddParsedSubObject(__ctrl9)
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>      " & vbCrLf & "    </div>" & vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgsolicitacoesfuncionario_aspx)
        __ctrl.Title = ""
        __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
        __ctrl.EnableViewState = True
        __ctrl.EnableEventValidation = False
        __ctrl.Theme = "padrao"
        __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
        Me.InitializeCulture()
        Me.AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
        Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
        Dim __parser As IParserAccessor = __ctrl
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
        __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(paginas_pgsolicitacoesfuncionario_aspx.__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(paginas_pgsolicitacoesfuncionario_aspx.__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return 416476102
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult
        Return Me.AspCompatBeginProcessRequest(context, cb, data)
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult)
        Me.AspCompatEndProcessRequest(ar)
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
