Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()> _
Public Class paginas_pgsolicitacoesweb_aspx
    Inherits Global.Paginas_pgSolicitacoesWeb
    ' Served as a synchronous handler: Mono has no AspCompat (STA) request mode.

    Private Shared __initialized As Boolean

    Private Shared __stringResource As Object

    Private Shared __fileDependencies As Object

    <DebuggerNonUserCode()> _
    Public Sub New()
        MyBase.New()
        Me.AppRelativeVirtualPath = "~/Paginas/pgSolicitacoesWeb.aspx"
        If Not __initialized Then
            Dim dependencies() As String = New String(5) {}
            dependencies(0) = "~/Paginas/pgSolicitacoesWeb.aspx"
            dependencies(1) = "~/Paginas/MasterPage.master"
            dependencies(2) = "~/Paginas/MasterPage.master.vb"
            dependencies(3) = "~/Paginas/Menu.ascx"
            dependencies(4) = "~/Paginas/Menu.ascx.vb"
            dependencies(5) = "~/Paginas/pgSolicitacoesWeb.aspx.vb"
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

    <DebuggerNonUserCode()> _
    Private Sub __BuildControlContent1(ByVal __ctrl As Control)
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblTitulo() As Label
        Dim control As Label = New Label()
        Me.lblTitulo = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblTitulo"
        control.Text = "Aceitar Solicitações"
        control.CssClass = "PaginasTitulo"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblResposta() As Label
        Dim control As Label = New Label()
        Me.lblResposta = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblResposta"
        control.Text = ""
        control.CssClass = "LabelResposta"
        control.ForeColor = System.Drawing.Color.Red
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control2(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div id=""resposta"" style=""height:30px; text-align:center; vertical-align:middle;"">" & vbCrLf & "                    "))
        label = Me.__BuildControllblResposta()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control4() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "lnkAceitar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control5() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "lnkDescartar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control3(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim triggerAceitar As AsyncPostBackTrigger = Me.__BuildControl__control4()
        __ctrl.Add(triggerAceitar)
        Dim triggerDescartar As AsyncPostBackTrigger = Me.__BuildControl__control5()
        __ctrl.Add(triggerDescartar)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlupdResposta() As UpdatePanel
        Dim panel As UpdatePanel = New UpdatePanel()
        Me.updResposta = panel
        panel.TemplateControl = Me
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
        panel.ID = "updResposta"
        Me.__BuildControl__control3(panel.Triggers)
        Return panel
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllnkFiltros() As LinkButton
        Dim control As LinkButton = New LinkButton()
        Me.lnkFiltros = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lnkFiltros"
        control.Width = New Unit(75.0R, UnitType.Pixel)
        control.CssClass = "PaginasPanelBotaoTexto"
        control.Text = "Filtros"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllnkAtualizar() As LinkButton
        Dim control As LinkButton = New LinkButton()
        Me.lnkAtualizar = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lnkAtualizar"
        control.Width = New Unit(75.0R, UnitType.Pixel)
        control.CssClass = "PaginasPanelBotaoTexto"
        control.Text = "Atualizar"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllnkImprimir() As LinkButton
        Dim control As LinkButton = New LinkButton()
        Me.lnkImprimir = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lnkImprimir"
        control.Width = New Unit(75.0R, UnitType.Pixel)
        control.CssClass = "PaginasPanelBotaoTexto"
        control.Text = "Imprimir"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control7(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "GridLinhaSelecionada"
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control8(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "GridCabecalho"
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control9(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "GridLinhaClara"
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control10(ByVal __ctrl As TableItemStyle)
        __ctrl.CssClass = "GridLinhaEscura"
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control14() As CheckBox
        Dim control As CheckBox = New CheckBox()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "chkMarcado"
        control.CssClass = "PaginasLabel"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control15() As HiddenField
        Dim control As HiddenField = New HiddenField()
        control.TemplateControl = Me
        control.ID = "hidID"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control15
        Return control
    End Function

    Public Sub __DataBinding__control15(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As HiddenField = CType(sender, HiddenField)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Value = System.Convert.ToString(Me.Eval("id"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control16() As HiddenField
        Dim control As HiddenField = New HiddenField()
        control.TemplateControl = Me
        control.ID = "hidTipo"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control16
        Return control
    End Function

    Public Sub __DataBinding__control16(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As HiddenField = CType(sender, HiddenField)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Value = System.Convert.ToString(Me.Eval("tipo"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control13(ByVal __ctrl As Control)
        Dim checkMarcado As CheckBox
        Dim hiddenId As HiddenField
        Dim hiddenTipo As HiddenField
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        checkMarcado = Me.__BuildControl__control14()
        parser.AddParsedSubObject(checkMarcado)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        hiddenId = Me.__BuildControl__control15()
        parser.AddParsedSubObject(hiddenId)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        hiddenTipo = Me.__BuildControl__control16()
        parser.AddParsedSubObject(hiddenTipo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control17(ByVal __ctrl As TableItemStyle)
        __ctrl.Height = New Unit(18.0R, UnitType.Pixel)
        __ctrl.Width = New Unit(25.0R, UnitType.Pixel)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control12() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control13), Nothing)
        Me.__BuildControl__control17(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control20() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblNome"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control20
        Return control
    End Function

    Public Sub __DataBinding__control20(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Me.Eval("nome"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control19(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control20()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control21(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(250.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control18() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control19), Nothing)
        column.HeaderText = "Nome"
        Me.__BuildControl__control21(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control24() As CheckBox
        Dim control As CheckBox = New CheckBox()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "chkVisto"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control24
        Return control
    End Function

    Public Sub __DataBinding__control24(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As CheckBox = CType(sender, CheckBox)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Checked = CBool(Me.Eval("visto"))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control23(ByVal __ctrl As Control)
        Dim checkVisto As CheckBox
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        checkVisto = Me.__BuildControl__control24()
        parser.AddParsedSubObject(checkVisto)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control25(ByVal __ctrl As TableItemStyle)
        __ctrl.Height = New Unit(18.0R, UnitType.Pixel)
        __ctrl.Width = New Unit(25.0R, UnitType.Pixel)
        __ctrl.HorizontalAlign = HorizontalAlign.Center
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control22() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control23), Nothing)
        column.HeaderText = "Visto"
        Me.__BuildControl__control25(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control28() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblData"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control28
        Return control
    End Function

    Public Sub __DataBinding__control28(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(CDate(Me.Eval("data")).ToString("dd/MM/yy"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control27(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control28()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control29(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(80.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control26() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control27), Nothing)
        column.HeaderText = "Data"
        Me.__BuildControl__control29(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control32() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblDataFechamentoWebString"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control32
        Return control
    End Function

    Public Sub __DataBinding__control32(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("web_data_fechamento_string"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control31(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control32()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control33(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(110.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control30() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control31), Nothing)
        column.HeaderText = "Período Encerrado"
        Me.__BuildControl__control33(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control36() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblEntrada1"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control36
        Return control
    End Function

    Public Sub __DataBinding__control36(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("entrada1"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control35(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control36()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control37(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control34() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control35), Nothing)
        column.HeaderText = "Entrada 1"
        Me.__BuildControl__control37(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control40() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblSaida1"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control40
        Return control
    End Function

    Public Sub __DataBinding__control40(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("saida1"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control39(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control40()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control41(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control38() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control39), Nothing)
        column.HeaderText = "Saída 1"
        Me.__BuildControl__control41(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control44() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblEntrada2"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control44
        Return control
    End Function

    Public Sub __DataBinding__control44(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("entrada2"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control43(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control44()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control45(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control42() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control43), Nothing)
        column.HeaderText = "Entrada 2"
        Me.__BuildControl__control45(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control48() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblSaida2"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control48
        Return control
    End Function

    Public Sub __DataBinding__control48(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("saida2"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control47(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control48()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control49(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control46() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control47), Nothing)
        column.HeaderText = "Saída 2"
        Me.__BuildControl__control49(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control52() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblEntrada3"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control52
        Return control
    End Function

    Public Sub __DataBinding__control52(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("entrada3"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control51(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control52()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control53(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control50() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control51), Nothing)
        column.HeaderText = "Entrada 3"
        Me.__BuildControl__control53(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control56() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblSaida3"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control56
        Return control
    End Function

    Public Sub __DataBinding__control56(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("saida3"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control55(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control56()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control57(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control54() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control55), Nothing)
        column.HeaderText = "Saída 3"
        Me.__BuildControl__control57(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control60() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblEntrada4"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control60
        Return control
    End Function

    Public Sub __DataBinding__control60(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("entrada4"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control59(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control60()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control61(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control58() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control59), Nothing)
        column.HeaderText = "Entrada 4"
        Me.__BuildControl__control61(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control64() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblSaida4"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control64
        Return control
    End Function

    Public Sub __DataBinding__control64(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("saida4"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control63(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control64()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control65(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control62() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control63), Nothing)
        column.HeaderText = "Saída 4"
        Me.__BuildControl__control65(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control68() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblEntrada5"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control68
        Return control
    End Function

    Public Sub __DataBinding__control68(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("entrada5"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control67(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control68()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control69(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control66() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control67), Nothing)
        column.HeaderText = "Entrada 5"
        Me.__BuildControl__control69(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control72() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblSaida5"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control72
        Return control
    End Function

    Public Sub __DataBinding__control72(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("saida5"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control71(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control72()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control73(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control70() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control71), Nothing)
        column.HeaderText = "Saída 5"
        Me.__BuildControl__control73(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control76() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblAjuste"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control76
        Return control
    End Function

    Public Sub __DataBinding__control76(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("ajuste"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control75(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control76()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control77(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control74() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control75), Nothing)
        column.HeaderText = "Ajuste"
        Me.__BuildControl__control77(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control80() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblAbono2"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control80
        Return control
    End Function

    Public Sub __DataBinding__control80(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("abono2"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control79(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control80()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control81(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control78() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control79), Nothing)
        column.HeaderText = "Abono 2"
        Me.__BuildControl__control81(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control84() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblAbono3"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control84
        Return control
    End Function

    Public Sub __DataBinding__control84(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("abono3"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control83(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control84()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control85(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control82() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control83), Nothing)
        column.HeaderText = "Abono 3"
        Me.__BuildControl__control85(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control88() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblAbono4"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control88
        Return control
    End Function

    Public Sub __DataBinding__control88(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(Me.Eval("abono4"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control87(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control88()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control89(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(70.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control86() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control87), Nothing)
        column.HeaderText = "Abono 4"
        Me.__BuildControl__control89(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control92() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblObs"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control92
        Return control
    End Function

    Public Sub __DataBinding__control92(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Me.Eval("obs_tela"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control91(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control92()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control93(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(250.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control90() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control91), Nothing)
        column.HeaderText = "Observação"
        Me.__BuildControl__control93(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control96() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblSolicitacao"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control96
        Return control
    End Function

    Public Sub __DataBinding__control96(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Convert.ToString(CDate(Me.Eval("data_solicitacao")).ToString("dd/MM/yy"), System.Globalization.CultureInfo.CurrentCulture)
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control95(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control96()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control97(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(80.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control94() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control95), Nothing)
        column.HeaderText = "Solicitação"
        Me.__BuildControl__control97(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control100() As Label
        Dim control As Label = New Label()
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblSolicitante"
        control.CssClass = "PaginasLabel"
        AddHandler control.DataBinding, AddressOf Me.__DataBinding__control100
        Return control
    End Function

    Public Sub __DataBinding__control100(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim container As IDataItemContainer
        Dim target As Label = CType(sender, Label)
        container = CType(target.BindingContainer, IDataItemContainer)
        target.Text = System.Web.HttpUtility.HtmlEncode(System.Convert.ToString(Me.Eval("solicitante"), System.Globalization.CultureInfo.CurrentCulture))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control99(ByVal __ctrl As Control)
        Dim label As Label
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                    "))
        label = Me.__BuildControl__control100()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control101(ByVal __ctrl As TableItemStyle)
        __ctrl.Width = New Unit(250.0R, UnitType.Pixel)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control98() As TemplateField
        Dim column As TemplateField = New TemplateField()
        column.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control99), Nothing)
        column.HeaderText = "Solicitante"
        Me.__BuildControl__control101(column.ItemStyle)
        Return column
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control11(ByVal __ctrl As DataControlFieldCollection)
        Dim column As TemplateField
        column = Me.__BuildControl__control12()
        __ctrl.Add(column)
        column = Me.__BuildControl__control18()
        __ctrl.Add(column)
        column = Me.__BuildControl__control22()
        __ctrl.Add(column)
        column = Me.__BuildControl__control26()
        __ctrl.Add(column)
        column = Me.__BuildControl__control30()
        __ctrl.Add(column)
        column = Me.__BuildControl__control34()
        __ctrl.Add(column)
        column = Me.__BuildControl__control38()
        __ctrl.Add(column)
        column = Me.__BuildControl__control42()
        __ctrl.Add(column)
        column = Me.__BuildControl__control46()
        __ctrl.Add(column)
        column = Me.__BuildControl__control50()
        __ctrl.Add(column)
        column = Me.__BuildControl__control54()
        __ctrl.Add(column)
        column = Me.__BuildControl__control58()
        __ctrl.Add(column)
        column = Me.__BuildControl__control62()
        __ctrl.Add(column)
        column = Me.__BuildControl__control66()
        __ctrl.Add(column)
        column = Me.__BuildControl__control70()
        __ctrl.Add(column)
        column = Me.__BuildControl__control74()
        __ctrl.Add(column)
        column = Me.__BuildControl__control78()
        __ctrl.Add(column)
        column = Me.__BuildControl__control82()
        __ctrl.Add(column)
        column = Me.__BuildControl__control86()
        __ctrl.Add(column)
        column = Me.__BuildControl__control90()
        __ctrl.Add(column)
        column = Me.__BuildControl__control94()
        __ctrl.Add(column)
        column = Me.__BuildControl__control98()
        __ctrl.Add(column)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlgrvGrade() As GridView
        Dim control As GridView = New GridView()
        Me.grvGrade = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "grvGrade"
        control.CssClass = "GridListagem"
        control.UseAccessibleHeader = False
        control.CellSpacing = 1
        control.GridLines = GridLines.None
        control.AutoGenerateColumns = False
        control.AllowPaging = True
        control.PageSize = 13
        Me.__BuildControl__control7(control.SelectedRowStyle)
        Me.__BuildControl__control8(control.HeaderStyle)
        Me.__BuildControl__control9(control.RowStyle)
        Me.__BuildControl__control10(control.AlternatingRowStyle)
        Me.__BuildControl__control11(control.Columns)
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control6(ByVal __ctrl As Control)
        Dim grid As GridView
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        grid = Me.__BuildControlgrvGrade()
        parser.AddParsedSubObject(grid)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control103() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "lnkAtualizar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control104() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "btnMarcar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control105() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "btnDesmarcar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control106() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "lnkDescartar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control107() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "lnkAceitar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control108() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "lnkFiltrosFechar"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control109() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "lnkImprimir"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control102(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim trigger As AsyncPostBackTrigger
        trigger = Me.__BuildControl__control103()
        __ctrl.Add(trigger)
        trigger = Me.__BuildControl__control104()
        __ctrl.Add(trigger)
        trigger = Me.__BuildControl__control105()
        __ctrl.Add(trigger)
        trigger = Me.__BuildControl__control106()
        __ctrl.Add(trigger)
        trigger = Me.__BuildControl__control107()
        __ctrl.Add(trigger)
        trigger = Me.__BuildControl__control108()
        __ctrl.Add(trigger)
        trigger = Me.__BuildControl__control109()
        __ctrl.Add(trigger)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlupdGrade() As UpdatePanel
        Dim panel As UpdatePanel = New UpdatePanel()
        Me.updGrade = panel
        panel.TemplateControl = Me
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control6))
        panel.ID = "updGrade"
        panel.UpdateMode = UpdatePanelUpdateMode.Conditional
        Me.__BuildControl__control102(panel.Triggers)
        Return panel
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnMarcar() As ImageButton
        Dim control As ImageButton = New ImageButton()
        Me.btnMarcar = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "btnMarcar"
        control.ImageUrl = "~/Imagens/marcar.gif"
        control.ToolTip = "Marcar Todas"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnDesmarcar() As ImageButton
        Dim control As ImageButton = New ImageButton()
        Me.btnDesmarcar = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "btnDesmarcar"
        control.ImageUrl = "~/Imagens/desmarcar.gif"
        control.ToolTip = "Desmarcar Todas"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllnkDescartar() As LinkButton
        Dim control As LinkButton = New LinkButton()
        Me.lnkDescartar = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lnkDescartar"
        control.Width = New Unit(75.0R, UnitType.Pixel)
        control.CssClass = "PaginasPanelBotaoTexto"
        control.Text = "Descartar"
        control.OnClientClick = "return confirm('Deseja descartar as solicitações selecionadas?');"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllnkAceitar() As LinkButton
        Dim control As LinkButton = New LinkButton()
        Me.lnkAceitar = control
        control.TemplateControl = Me
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lnkAceitar"
        control.Width = New Unit(75.0R, UnitType.Pixel)
        control.CssClass = "PaginasPanelBotaoTexto"
        control.Text = "Aceitar"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblFiltros() As Label
        Dim control As Label = New Label()
        Me.lblFiltros = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblFiltros"
        control.CssClass = "PaginasLabel"
        control.Text = "Filtros"
        control.Font.Size = New FontUnit(New Unit(10.0R, UnitType.Point))
        control.Font.Bold = True
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblData() As Label
        Dim control As Label = New Label()
        Me.lblData = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblData"
        control.CssClass = "PaginasLabelBaixo"
        control.Width = New Unit(100.0R, UnitType.Pixel)
        control.Text = "Data"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtDataIni() As TextBox
        Dim control As TextBox = New TextBox()
        Me.txtDataIni = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "txtDataIni"
        control.CssClass = "PaginasTextBox"
        control.Width = New Unit(75.0R, UnitType.Pixel)
        control.AutoPostBack = True
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlmskDataIni() As Global.AjaxControlToolkit.MaskedEditExtender
        Dim control As Global.AjaxControlToolkit.MaskedEditExtender = New Global.AjaxControlToolkit.MaskedEditExtender()
        Me.mskDataIni = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "mskDataIni"
        control.ClearMaskOnLostFocus = False
        control.Mask = "99/99/9999"
        control.MaskType = Global.AjaxControlToolkit.MaskedEditType.Date
        control.TargetControlID = "txtDataIni"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnDataIni() As ImageButton
        Dim control As ImageButton = New ImageButton()
        Me.btnDataIni = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "btnDataIni"
        control.ImageUrl = "~/Imagens/btCAL.gif"
        control.ImageAlign = ImageAlign.AbsBottom
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblAte() As Label
        Dim control As Label = New Label()
        Me.lblAte = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblAte"
        control.CssClass = "PaginasLabelBaixo"
        control.Text = "até"
        control.Width = New Unit(20.0R, UnitType.Pixel)
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtDataFim() As TextBox
        Dim control As TextBox = New TextBox()
        Me.txtDataFim = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "txtDataFim"
        control.CssClass = "PaginasTextBox"
        control.Width = New Unit(75.0R, UnitType.Pixel)
        control.AutoPostBack = True
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlmskDataFim() As Global.AjaxControlToolkit.MaskedEditExtender
        Dim control As Global.AjaxControlToolkit.MaskedEditExtender = New Global.AjaxControlToolkit.MaskedEditExtender()
        Me.mskDataFim = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "mskDataFim"
        control.ClearMaskOnLostFocus = False
        control.Mask = "99/99/9999"
        control.MaskType = Global.AjaxControlToolkit.MaskedEditType.Date
        control.TargetControlID = "txtDataFim"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlbtnDataFim() As ImageButton
        Dim control As ImageButton = New ImageButton()
        Me.btnDataFim = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "btnDataFim"
        control.ImageUrl = "~/Imagens/btCAL.gif"
        control.ImageAlign = ImageAlign.AbsBottom
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblEmpresa() As Label
        Dim control As Label = New Label()
        Me.lblEmpresa = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblEmpresa"
        control.CssClass = "PaginasLabelBaixo"
        control.Width = New Unit(100.0R, UnitType.Pixel)
        control.Text = "Empresa"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlcboEmpresa() As DropDownList
        Dim control As DropDownList = New DropDownList()
        Me.cboEmpresa = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "cboEmpresa"
        control.CssClass = "PaginasTextBox"
        control.Width = New Unit(218.0R, UnitType.Pixel)
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblDepartamento() As Label
        Dim control As Label = New Label()
        Me.lblDepartamento = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblDepartamento"
        control.CssClass = "PaginasLabelBaixo"
        control.Width = New Unit(100.0R, UnitType.Pixel)
        control.Text = "Departamento"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlcboDepartamento() As DropDownList
        Dim control As DropDownList = New DropDownList()
        Me.cboDepartamento = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "cboDepartamento"
        control.CssClass = "PaginasTextBox"
        control.Width = New Unit(218.0R, UnitType.Pixel)
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblFuncao() As Label
        Dim control As Label = New Label()
        Me.lblFuncao = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblFuncao"
        control.CssClass = "PaginasLabelBaixo"
        control.Width = New Unit(100.0R, UnitType.Pixel)
        control.Text = "Função"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlcboFuncao() As DropDownList
        Dim control As DropDownList = New DropDownList()
        Me.cboFuncao = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "cboFuncao"
        control.CssClass = "PaginasTextBox"
        control.Width = New Unit(218.0R, UnitType.Pixel)
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblTipo() As Label
        Dim control As Label = New Label()
        Me.lblTipo = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblTipo"
        control.CssClass = "PaginasLabelBaixo"
        control.Width = New Unit(100.0R, UnitType.Pixel)
        control.Text = "Tipo"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlcboTipo() As DropDownList
        Dim control As DropDownList = New DropDownList()
        Me.cboTipo = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "cboTipo"
        control.CssClass = "PaginasTextBox"
        control.Width = New Unit(218.0R, UnitType.Pixel)
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblRegistros1() As Label
        Dim control As Label = New Label()
        Me.lblRegistros1 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblRegistros1"
        control.CssClass = "PaginasLabelBaixo"
        control.Width = New Unit(100.0R, UnitType.Pixel)
        control.Text = "Mostrar últimos"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControltxtRegistros() As TextBox
        Dim control As TextBox = New TextBox()
        Me.txtRegistros = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "txtRegistros"
        control.CssClass = "PaginasTextBox"
        control.Width = New Unit(75.0R, UnitType.Pixel)
        control.Text = "50"
        control.MaxLength = 4
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblRegistros2() As Label
        Dim control As Label = New Label()
        Me.lblRegistros2 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblRegistros2"
        control.CssClass = "PaginasLabelBaixo"
        control.Width = New Unit(100.0R, UnitType.Pixel)
        control.Text = "registros"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblFiltro1() As Label
        Dim control As Label = New Label()
        Me.lblFiltro1 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblFiltro1"
        control.CssClass = "PaginasLabelBaixo"
        control.Width = New Unit(100.0R, UnitType.Pixel)
        control.Text = "Filtro1"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlcboFiltro1() As DropDownList
        Dim control As DropDownList = New DropDownList()
        Me.cboFiltro1 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "cboFiltro1"
        control.CssClass = "PaginasTextBox"
        control.Width = New Unit(218.0R, UnitType.Pixel)
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllblFiltro2() As Label
        Dim control As Label = New Label()
        Me.lblFiltro2 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lblFiltro2"
        control.CssClass = "PaginasLabelBaixo"
        control.Width = New Unit(100.0R, UnitType.Pixel)
        control.Text = "Filtro2"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlcboFiltro2() As DropDownList
        Dim control As DropDownList = New DropDownList()
        Me.cboFiltro2 = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "cboFiltro2"
        control.CssClass = "PaginasTextBox"
        control.Width = New Unit(218.0R, UnitType.Pixel)
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllnkFiltrosFechar() As LinkButton
        Dim control As LinkButton = New LinkButton()
        Me.lnkFiltrosFechar = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lnkFiltrosFechar"
        control.Width = New Unit(75.0R, UnitType.Pixel)
        control.CssClass = "PaginasPanelBotaoTexto"
        control.Text = "Fechar"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlcalendario() As Calendar
        Dim control As Calendar = New Calendar()
        Me.calendario = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "calendario"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControllnkCalendarioFechar() As LinkButton
        Dim control As LinkButton = New LinkButton()
        Me.lnkCalendarioFechar = control
        control.ApplyStyleSheetSkin(Me)
        control.ID = "lnkCalendarioFechar"
        control.Text = "Fechar"
        control.CssClass = "GridHyperlink"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControlhidTipoData() As HiddenField
        Dim control As HiddenField = New HiddenField()
        Me.hidTipoData = control
        control.ID = "hidTipoData"
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControldivCalendario() As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        Me.divCalendario = control
        control.ID = "divCalendario"
        CType(control, IAttributeAccessor).SetAttribute("style", "top:35px; height:175px; width:192px; background-color:#FFFFFF; position:absolute; text-align:right; z-index:5; display:none;")
        Dim calendar As Calendar
        Dim linkFechar As LinkButton
        Dim hiddenTipoData As HiddenField
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        calendar = Me.__BuildControlcalendario()
        parser.AddParsedSubObject(calendar)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        linkFechar = Me.__BuildControllnkCalendarioFechar()
        parser.AddParsedSubObject(linkFechar)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        hiddenTipoData = Me.__BuildControlhidTipoData()
        parser.AddParsedSubObject(hiddenTipoData)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Function __BuildControldivFiltros() As HtmlGenericControl
        Dim control As HtmlGenericControl = New HtmlGenericControl("div")
        Me.divFiltros = control
        control.TemplateControl = Me
        control.ID = "divFiltros"
        CType(control, IAttributeAccessor).SetAttribute("class", "PaginasPanel")
        CType(control, IAttributeAccessor).SetAttribute("style", "position:relative; margin:-400px auto; height:260px; width:370px; padding:10px 10px 10px 10px; display:none;")
        Dim labelFiltros As Label
        Dim labelEmpresa As Label
        Dim comboEmpresa As DropDownList
        Dim labelDepartamento As Label
        Dim comboDepartamento As DropDownList
        Dim labelFuncao As Label
        Dim comboFuncao As DropDownList
        Dim labelTipo As Label
        Dim comboTipo As DropDownList
        Dim labelRegistros1 As Label
        Dim textRegistros As TextBox
        Dim labelData As Label
        Dim labelRegistros2 As Label
        Dim labelFiltro1 As Label
        Dim comboFiltro1 As DropDownList
        Dim labelFiltro2 As Label
        Dim comboFiltro2 As DropDownList
        Dim linkFechar As LinkButton
        Dim divCalendarioControl As HtmlGenericControl
        Dim textDataIni As TextBox
        Dim maskDataIni As Global.AjaxControlToolkit.MaskedEditExtender
        Dim buttonDataIni As ImageButton
        Dim labelAte As Label
        Dim textDataFim As TextBox
        Dim maskDataFim As Global.AjaxControlToolkit.MaskedEditExtender
        Dim buttonDataFim As ImageButton
        Dim parser As IParserAccessor = control
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
        labelFiltros = Me.__BuildControllblFiltros()
        parser.AddParsedSubObject(labelFiltros)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
        labelData = Me.__BuildControllblData()
        parser.AddParsedSubObject(labelData)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
        textDataIni = Me.__BuildControltxtDataIni()
        parser.AddParsedSubObject(textDataIni)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        maskDataIni = Me.__BuildControlmskDataIni()
        parser.AddParsedSubObject(maskDataIni)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        buttonDataIni = Me.__BuildControlbtnDataIni()
        parser.AddParsedSubObject(buttonDataIni)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
        labelAte = Me.__BuildControllblAte()
        parser.AddParsedSubObject(labelAte)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        " & vbCrLf & "                        "))
        textDataFim = Me.__BuildControltxtDataFim()
        parser.AddParsedSubObject(textDataFim)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        maskDataFim = Me.__BuildControlmskDataFim()
        parser.AddParsedSubObject(maskDataFim)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        buttonDataFim = Me.__BuildControlbtnDataFim()
        parser.AddParsedSubObject(buttonDataFim)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
        labelEmpresa = Me.__BuildControllblEmpresa()
        parser.AddParsedSubObject(labelEmpresa)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        comboEmpresa = Me.__BuildControlcboEmpresa()
        parser.AddParsedSubObject(comboEmpresa)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
        labelDepartamento = Me.__BuildControllblDepartamento()
        parser.AddParsedSubObject(labelDepartamento)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        comboDepartamento = Me.__BuildControlcboDepartamento()
        parser.AddParsedSubObject(comboDepartamento)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
        labelFuncao = Me.__BuildControllblFuncao()
        parser.AddParsedSubObject(labelFuncao)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        comboFuncao = Me.__BuildControlcboFuncao()
        parser.AddParsedSubObject(comboFuncao)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
        labelTipo = Me.__BuildControllblTipo()
        parser.AddParsedSubObject(labelTipo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        comboTipo = Me.__BuildControlcboTipo()
        parser.AddParsedSubObject(comboTipo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
        labelRegistros1 = Me.__BuildControllblRegistros1()
        parser.AddParsedSubObject(labelRegistros1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        textRegistros = Me.__BuildControltxtRegistros()
        parser.AddParsedSubObject(textRegistros)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        labelRegistros2 = Me.__BuildControllblRegistros2()
        parser.AddParsedSubObject(labelRegistros2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
        labelFiltro1 = Me.__BuildControllblFiltro1()
        parser.AddParsedSubObject(labelFiltro1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        comboFiltro1 = Me.__BuildControlcboFiltro1()
        parser.AddParsedSubObject(comboFiltro1)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
        labelFiltro2 = Me.__BuildControllblFiltro2()
        parser.AddParsedSubObject(labelFiltro2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        comboFiltro2 = Me.__BuildControlcboFiltro2()
        parser.AddParsedSubObject(comboFiltro2)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    <div class=""PaginasPanelBotaoBorda"" style=""width:75px; margin-top:10px; margin-left:252px;"">" & vbCrLf & "                        <div class=""PaginasPanelBotao"">" & vbCrLf & "                            "))
        linkFechar = Me.__BuildControllnkFiltrosFechar()
        parser.AddParsedSubObject(linkFechar)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    " & vbCrLf & "                    "))
        divCalendarioControl = Me.__BuildControldivCalendario()
        parser.AddParsedSubObject(divCalendarioControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        Return control
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control110(ByVal __ctrl As Control)
        Dim divFiltrosControl As HtmlGenericControl
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        divFiltrosControl = Me.__BuildControldivFiltros()
        parser.AddParsedSubObject(divFiltrosControl)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControl__control112() As AsyncPostBackTrigger
        Dim trigger As AsyncPostBackTrigger = New AsyncPostBackTrigger()
        trigger.ControlID = "lnkFiltros"
        trigger.EventName = "Click"
        Return trigger
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControl__control111(ByVal __ctrl As UpdatePanelTriggerCollection)
        Dim trigger As AsyncPostBackTrigger = Me.__BuildControl__control112()
        __ctrl.Add(trigger)
    End Sub

    <DebuggerNonUserCode()> _
    Private Function __BuildControlupdFiltros() As UpdatePanel
        Dim panel As UpdatePanel = New UpdatePanel()
        Me.updFiltros = panel
        panel.TemplateControl = Me
        panel.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control110))
        panel.ID = "updFiltros"
        panel.UpdateMode = UpdatePanelUpdateMode.Conditional
        Me.__BuildControl__control111(panel.Triggers)
        Return panel
    End Function

    <DebuggerNonUserCode()> _
    Private Sub __BuildControlContent2(ByVal __ctrl As Control)
        Dim labelTitulo As Label
        Dim linkAceitar As LinkButton
        Dim panelFiltros As UpdatePanel
        Dim panelResposta As UpdatePanel
        Dim linkFiltros As LinkButton
        Dim linkAtualizar As LinkButton
        Dim linkImprimir As LinkButton
        Dim panelGrade As UpdatePanel
        Dim buttonMarcar As ImageButton
        Dim buttonDesmarcar As ImageButton
        Dim linkDescartar As LinkButton
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "        <div id=""titulo"" style=""height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;"">" & vbCrLf & "            "))
        labelTitulo = Me.__BuildControllblTitulo()
        parser.AddParsedSubObject(labelTitulo)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        "))
        panelResposta = Me.__BuildControlupdResposta()
        parser.AddParsedSubObject(panelResposta)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        <div style=""width:100%; height:25px;"">" & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:right;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
        linkFiltros = Me.__BuildControllnkFiltros()
        parser.AddParsedSubObject(linkFiltros)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:right; margin-right:5px;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
        linkAtualizar = Me.__BuildControllnkAtualizar()
        parser.AddParsedSubObject(linkAtualizar)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:right; margin-right:5px;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
        linkImprimir = Me.__BuildControllnkImprimir()
        parser.AddParsedSubObject(linkImprimir)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div id=""grade"" style=""position:relative; width:100%; overflow:auto; height:353px;"">" & vbCrLf & "            "))
        panelGrade = Me.__BuildControlupdGrade()
        parser.AddParsedSubObject(panelGrade)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""width:100%; margin-top:15px; height:35px;"">" & vbCrLf & "            <div style=""height:20px; width:20px; float:left;"">" & vbCrLf & "                "))
        buttonMarcar = Me.__BuildControlbtnMarcar()
        parser.AddParsedSubObject(buttonMarcar)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            <div style=""height:20px; width:20px; float:left; margin-left:5px;"">" & vbCrLf & "                "))
        buttonDesmarcar = Me.__BuildControlbtnDesmarcar()
        parser.AddParsedSubObject(buttonDesmarcar)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:right;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
        linkDescartar = Me.__BuildControllnkDescartar()
        parser.AddParsedSubObject(linkDescartar)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:right; margin-right:5px;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
        linkAceitar = Me.__BuildControllnkAceitar()
        parser.AddParsedSubObject(linkAceitar)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        "))
        panelFiltros = Me.__BuildControlupdFiltros()
        parser.AddParsedSubObject(panelFiltros)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf))
    End Sub

    <DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgsolicitacoesweb_aspx)
        __ctrl.Title = ""
        __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
        __ctrl.EnableViewState = True
        __ctrl.EnableEventValidation = False
        __ctrl.Theme = "padrao"
        __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
        Me.InitializeCulture()
        Me.AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
        Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
        Dim parser As IParserAccessor = __ctrl
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
        parser.AddParsedSubObject(New LiteralControl(vbCrLf))
    End Sub

    <DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        Me.__BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return 1899457466
    End Function

    <DebuggerNonUserCode()> _
    Public Overridable Function BeginProcessRequest(ByVal context As System.Web.HttpContext, ByVal cb As System.AsyncCallback, ByVal data As Object) As System.IAsyncResult
        Return Me.AspCompatBeginProcessRequest(context, cb, data)
    End Function

    <DebuggerNonUserCode()> _
    Public Overridable Sub EndProcessRequest(ByVal ar As System.IAsyncResult)
        Me.AspCompatEndProcessRequest(ar)
    End Sub

    <DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
