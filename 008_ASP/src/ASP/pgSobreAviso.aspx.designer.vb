Imports System.Globalization
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class paginas_pgsobreaviso_aspx
        Inherits Global.Paginas_pgSobreAviso

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgSobreAviso.aspx"
            If Not __initialized Then
                Dim dependencias As String() = New String(7) {}
                dependencias(0) = "~/Paginas/pgSobreAviso.aspx"
                dependencias(1) = "~/Paginas/MasterPage.master"
                dependencias(2) = "~/Paginas/MasterPage.master.vb"
                dependencias(3) = "~/Paginas/Menu.ascx"
                dependencias(4) = "~/Paginas/Menu.ascx.vb"
                dependencias(5) = "~/Paginas/pgSobreAviso.aspx.vb"
                dependencias(6) = "~/Paginas/DadosUsuario.ascx"
                dependencias(7) = "~/Paginas/DadosUsuario.ascx.vb"
                __fileDependencies = Me.GetWrappedFileDependencies(dependencias)
                __initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <style type=""text/css"">" & vbCrLf & "        " & vbCrLf & "        .lblCarregando" & vbCrLf & "        {" & vbCrLf & "            color:#535564;" & vbCrLf & "            font:14pt Verdana;" & vbCrLf & "        }" & vbCrLf & "    </style>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControllblCarregando() As Label
            Dim controle As New Label()
            Me.lblCarregando = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblCarregando"
            controle.CssClass = "lblCarregando"
            controle.Text = "Carregando..."
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTitulo() As Label
            Dim controle As New Label()
            Me.lblTitulo = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblTitulo"
            controle.Text = "Sobre Aviso"
            controle.CssClass = "PaginasTitulo"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblResposta() As Label
            Dim controle As New Label()
            Me.lblResposta = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblResposta"
            controle.CssClass = "LabelResposta"
            controle.ForeColor = System.Drawing.Color.Red
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Dim resposta As Label = __BuildControllblResposta()
            parser.AddParsedSubObject(resposta)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdResposta() As UpdatePanel
            Dim controle As New UpdatePanel()
            Me.updResposta = controle
            controle.TemplateControl = Me
            controle.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control2))
            controle.ID = "updResposta"
            controle.UpdateMode = UpdatePanelUpdateMode.Conditional
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcabecalho() As paginas_dadosusuario_ascx
            Dim controle As New paginas_dadosusuario_ascx()
            Me.cabecalho = controle
            controle.InitializeAsUserControl(Me.Page)
            controle.ID = "cabecalho"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblPeriodo() As Label
            Dim controle As New Label()
            Me.lblPeriodo = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblPeriodo"
            controle.CssClass = "PaginasLabel"
            controle.Text = "Período"
            controle.Width = New Unit(80.0R, UnitType.Pixel)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDataIni() As TextBox
            Dim controle As New TextBox()
            Me.txtDataIni = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "txtDataIni"
            controle.CssClass = "PaginasTextBox"
            controle.Width = New Unit(80.0R, UnitType.Pixel)
            controle.AutoPostBack = True
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmskDataIni() As AjaxControlToolkit.MaskedEditExtender
            Dim controle As New AjaxControlToolkit.MaskedEditExtender()
            Me.mskDataIni = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "mskDataIni"
            controle.CultureName = "pt-BR"
            controle.ClearMaskOnLostFocus = False
            controle.Mask = "99/99/9999"
            controle.MaskType = AjaxControlToolkit.MaskedEditType.[Date]
            DirectCast(controle, ExtenderControl).TargetControlID = "txtDataIni"
            controle.UserDateFormat = AjaxControlToolkit.MaskedEditUserDateFormat.DayMonthYear
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimbCalendarioIni() As ImageButton
            Dim controle As New ImageButton()
            Me.imbCalendarioIni = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "imbCalendarioIni"
            controle.Width = New Unit(21.0R, UnitType.Pixel)
            controle.Height = New Unit(21.0R, UnitType.Pixel)
            controle.ImageUrl = "~/Imagens/btCAL.gif"
            controle.ImageAlign = ImageAlign.AbsBottom
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAte() As Label
            Dim controle As New Label()
            Me.lblAte = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblAte"
            controle.CssClass = "PaginasLabel"
            controle.Text = "até"
            controle.Width = New Unit(20.0R, UnitType.Pixel)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtDataFim() As TextBox
            Dim controle As New TextBox()
            Me.txtDataFim = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "txtDataFim"
            controle.CssClass = "PaginasTextBox"
            controle.Width = New Unit(80.0R, UnitType.Pixel)
            controle.AutoPostBack = True
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmskDataFim() As AjaxControlToolkit.MaskedEditExtender
            Dim controle As New AjaxControlToolkit.MaskedEditExtender()
            Me.mskDataFim = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "mskDataFim"
            controle.CultureName = "pt-BR"
            controle.ClearMaskOnLostFocus = False
            controle.Mask = "99/99/9999"
            controle.MaskType = AjaxControlToolkit.MaskedEditType.[Date]
            DirectCast(controle, ExtenderControl).TargetControlID = "txtDataFim"
            controle.UserDateFormat = AjaxControlToolkit.MaskedEditUserDateFormat.DayMonthYear
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimbCalendarioFim() As ImageButton
            Dim controle As New ImageButton()
            Me.imbCalendarioFim = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "imbCalendarioFim"
            controle.Width = New Unit(21.0R, UnitType.Pixel)
            controle.Height = New Unit(21.0R, UnitType.Pixel)
            controle.ImageUrl = "~/Imagens/btCAL.gif"
            controle.ImageAlign = ImageAlign.AbsBottom
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkAtualizar() As LinkButton
            Dim controle As New LinkButton()
            Me.lnkAtualizar = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkAtualizar"
            controle.Width = New Unit(75.0R, UnitType.Pixel)
            controle.CssClass = "PaginasPanelBotaoTexto"
            controle.Text = "Atualizar"
            controle.OnClientClick = "desabilitaTudo()"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As Control)
            Dim periodo As Label
            Dim dataIni As TextBox
            Dim mascaraIni As AjaxControlToolkit.MaskedEditExtender
            Dim calendarioIni As ImageButton
            Dim ate As Label
            Dim dataFim As TextBox
            Dim mascaraFim As AjaxControlToolkit.MaskedEditExtender
            Dim calendarioFim As ImageButton
            Dim atualizar As LinkButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    <div id=""data"" style=""width:100%; margin-top:20px; height:40px;"">" & vbCrLf & "                        <div style=""float:left;"">" & vbCrLf & "                            "))
            periodo = __BuildControllblPeriodo()
            parser.AddParsedSubObject(periodo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            dataIni = __BuildControltxtDataIni()
            parser.AddParsedSubObject(dataIni)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            mascaraIni = __BuildControlmskDataIni()
            parser.AddParsedSubObject(mascaraIni)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            calendarioIni = __BuildControlimbCalendarioIni()
            parser.AddParsedSubObject(calendarioIni)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            ate = __BuildControllblAte()
            parser.AddParsedSubObject(ate)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "                            "))
            dataFim = __BuildControltxtDataFim()
            parser.AddParsedSubObject(dataFim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            mascaraFim = __BuildControlmskDataFim()
            parser.AddParsedSubObject(mascaraFim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            "))
            calendarioFim = __BuildControlimbCalendarioFim()
            parser.AddParsedSubObject(calendarioFim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        </div>" & vbCrLf & vbCrLf & "                        <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left; margin-left:5px;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            atualizar = __BuildControllnkAtualizar()
            parser.AddParsedSubObject(atualizar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control5() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "calendario"
            gatilho.EventName = "SelectionChanged"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control4(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim gatilho As AsyncPostBackTrigger = __BuildControl__control5()
            __ctrl.Add(gatilho)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdData() As UpdatePanel
            Dim controle As New UpdatePanel()
            Me.updData = controle
            controle.TemplateControl = Me
            controle.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control3))
            controle.ID = "updData"
            controle.UpdateMode = UpdatePanelUpdateMode.Conditional
            __BuildControl__control4(controle.Triggers)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkIncluir() As LinkButton
            Dim controle As New LinkButton()
            Me.lnkIncluir = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkIncluir"
            controle.Width = New Unit(75.0R, UnitType.Pixel)
            controle.CssClass = "PaginasPanelBotaoTexto"
            controle.Text = "Incluir"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkAlterar() As LinkButton
            Dim controle As New LinkButton()
            Me.lnkAlterar = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkAlterar"
            controle.Width = New Unit(75.0R, UnitType.Pixel)
            controle.CssClass = "PaginasPanelBotaoTexto"
            controle.Text = "Alterar"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkExcluir() As LinkButton
            Dim controle As New LinkButton()
            Me.lnkExcluir = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkExcluir"
            controle.Width = New Unit(75.0R, UnitType.Pixel)
            controle.CssClass = "PaginasPanelBotaoTexto"
            controle.Text = "Excluir"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control6(ByVal __ctrl As Control)
            Dim incluir, alterar, excluir As LinkButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        <div class=""PaginasPanelBotaoBorda"" style=""width:75px;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            incluir = __BuildControllnkIncluir()
            parser.AddParsedSubObject(incluir)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & "</div>" & vbCrLf & "                        </div>" & vbCrLf & "                        " & "<div class=""PaginasPanelBotaoBorda"" style=""width:75px;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            alterar = __BuildControllnkAlterar()
            parser.AddParsedSubObject(alterar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & "</div>" & vbCrLf & "                        </div>" & vbCrLf & "                        " & "<div class=""PaginasPanelBotaoBorda"" style=""width:75px;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            excluir = __BuildControllnkExcluir()
            parser.AddParsedSubObject(excluir)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                    "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdBotoes() As UpdatePanel
            Dim controle As New UpdatePanel()
            Me.updBotoes = controle
            controle.TemplateControl = Me
            controle.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control6))
            controle.ID = "updBotoes"
            controle.UpdateMode = UpdatePanelUpdateMode.Conditional
            controle.ChildrenAsTriggers = False
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkVoltar() As LinkButton
            Dim controle As New LinkButton()
            Me.lnkVoltar = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkVoltar"
            controle.OnClientClick = "javascript:history.go(-1); return false;"
            controle.Width = New Unit(75.0R, UnitType.Pixel)
            controle.CssClass = "PaginasPanelBotaoTexto"
            controle.Text = "Voltar"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAviso() As Label
            Dim controle As New Label()
            Me.lblAviso = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblAviso"
            controle.CssClass = "PaginasLabel"
            controle.Font.Bold = True
            controle.Font.Size = New FontUnit(New Unit(10.0R, UnitType.Point))
            controle.Text = "Clique em Atualizar para carregar os dados"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivAviso() As HtmlGenericControl
            Dim controle As New HtmlGenericControl("div")
            Me.divAviso = controle
            controle.TemplateControl = Me
            controle.ID = "divAviso"
            DirectCast(controle, IAttributeAccessor).SetAttribute("class", "PaginasPanel")
            DirectCast(controle, IAttributeAccessor).SetAttribute("style", "width:225px; height:64px; text-align:center; margin: 24px 0px 0px 40%; padding-top:30px; background-color:#EBF0F6; position: relative; ")
            Dim aviso As Label
            Dim parser As IParserAccessor = controle
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            aviso = __BuildControllblAviso()
            parser.AddParsedSubObject(aviso)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control7(ByVal __ctrl As Control)
            Dim divisao As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            divisao = __BuildControldivAviso()
            parser.AddParsedSubObject(divisao)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control9() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "lnkAtualizar"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control8(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim gatilho As AsyncPostBackTrigger = __BuildControl__control9()
            __ctrl.Add(gatilho)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdAvisoCentro() As UpdatePanel
            Dim controle As New UpdatePanel()
            Me.updAvisoCentro = controle
            controle.TemplateControl = Me
            controle.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control7))
            controle.ID = "updAvisoCentro"
            controle.UpdateMode = UpdatePanelUpdateMode.Conditional
            __BuildControl__control8(controle.Triggers)
            Return controle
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
        Private Function __BuildControl__control18() As CheckBox
            Dim controle As New CheckBox()
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "chkMarcado"
            controle.CssClass = "PaginasLabel"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control19() As HiddenField
            Dim controle As New HiddenField()
            controle.TemplateControl = Me
            controle.ID = "hidID"
            AddHandler controle.DataBinding, AddressOf Me.__DataBinding__control19
            Return controle
        End Function

        Public Sub __DataBinding__control19(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim controle As HiddenField = CType(sender, HiddenField)
            Dim container As IDataItemContainer = CType(controle.BindingContainer, IDataItemContainer)
            controle.Value = Convert.ToString(Me.Eval("id"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control17(ByVal __ctrl As Control)
            Dim marcado As CheckBox
            Dim identificador As HiddenField
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            marcado = __BuildControl__control18()
            parser.AddParsedSubObject(marcado)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            identificador = __BuildControl__control19()
            parser.AddParsedSubObject(identificador)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control20(ByVal __ctrl As TableItemStyle)
            __ctrl.Height = New Unit(18.0R, UnitType.Pixel)
            __ctrl.Width = New Unit(25.0R, UnitType.Pixel)
            __ctrl.HorizontalAlign = HorizontalAlign.Center
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control16() As TemplateField
            Dim campo As New TemplateField()
            campo.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control17), Nothing)
            __BuildControl__control20(campo.ItemStyle)
            Return campo
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control23() As LinkButton
            Dim controle As New LinkButton()
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkData"
            controle.CssClass = "GridHyperlink"
            AddHandler controle.DataBinding, AddressOf Me.__DataBinding__control23
            AddHandler controle.Click, AddressOf Me.lnkAlterarGrid_Click
            Return controle
        End Function

        Public Sub __DataBinding__control23(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim controle As LinkButton = CType(sender, LinkButton)
            Dim container As IDataItemContainer = CType(controle.BindingContainer, IDataItemContainer)
            controle.CommandArgument = Convert.ToString(Me.Eval("id"), CultureInfo.CurrentCulture)
            controle.Text = Convert.ToString(CDate(Me.Eval("data")).ToString("dd/MM/yyyy"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control22(ByVal __ctrl As Control)
            Dim data As LinkButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            data = __BuildControl__control23()
            parser.AddParsedSubObject(data)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control24(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(100.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control21() As TemplateField
            Dim campo As New TemplateField()
            campo.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control22), Nothing)
            campo.HeaderText = "Data"
            __BuildControl__control24(campo.ItemStyle)
            Return campo
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control27() As LinkButton
            Dim controle As New LinkButton()
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkInicio"
            controle.CssClass = "GridHyperlink"
            AddHandler controle.DataBinding, AddressOf Me.__DataBinding__control27
            AddHandler controle.Click, AddressOf Me.lnkAlterarGrid_Click
            Return controle
        End Function

        Public Sub __DataBinding__control27(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim controle As LinkButton = CType(sender, LinkButton)
            Dim container As IDataItemContainer = CType(controle.BindingContainer, IDataItemContainer)
            controle.CommandArgument = Convert.ToString(Me.Eval("id"), CultureInfo.CurrentCulture)
            controle.Text = Convert.ToString(Me.Eval("inicio"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control26(ByVal __ctrl As Control)
            Dim inicio As LinkButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            inicio = __BuildControl__control27()
            parser.AddParsedSubObject(inicio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control28(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(60.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control25() As TemplateField
            Dim campo As New TemplateField()
            campo.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control26), Nothing)
            campo.HeaderText = "Início"
            __BuildControl__control28(campo.ItemStyle)
            Return campo
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control31() As LinkButton
            Dim controle As New LinkButton()
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkFim"
            controle.CssClass = "GridHyperlink"
            AddHandler controle.DataBinding, AddressOf Me.__DataBinding__control31
            AddHandler controle.Click, AddressOf Me.lnkAlterarGrid_Click
            Return controle
        End Function

        Public Sub __DataBinding__control31(ByVal sender As Object, ByVal e As System.EventArgs)
            Dim controle As LinkButton = CType(sender, LinkButton)
            Dim container As IDataItemContainer = CType(controle.BindingContainer, IDataItemContainer)
            controle.CommandArgument = Convert.ToString(Me.Eval("id"), CultureInfo.CurrentCulture)
            controle.Text = Convert.ToString(Me.Eval("fim"), CultureInfo.CurrentCulture)
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control30(ByVal __ctrl As Control)
            Dim fim As LinkButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                            "))
            fim = __BuildControl__control31()
            parser.AddParsedSubObject(fim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control32(ByVal __ctrl As TableItemStyle)
            __ctrl.Width = New Unit(60.0R, UnitType.Pixel)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control29() As TemplateField
            Dim campo As New TemplateField()
            campo.ItemTemplate = New CompiledBindableTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control30), Nothing)
            campo.HeaderText = "Fim"
            __BuildControl__control32(campo.ItemStyle)
            Return campo
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control15(ByVal __ctrl As DataControlFieldCollection)
            Dim campoMarcado As TemplateField = __BuildControl__control16()
            __ctrl.Add(campoMarcado)
            Dim campoData As TemplateField = __BuildControl__control21()
            __ctrl.Add(campoData)
            Dim campoInicio As TemplateField = __BuildControl__control25()
            __ctrl.Add(campoInicio)
            Dim campoFim As TemplateField = __BuildControl__control29()
            __ctrl.Add(campoFim)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlgrvGrade() As GridView
            Dim controle As New GridView()
            Me.grvGrade = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "grvGrade"
            controle.CssClass = "GridListagem"
            controle.UseAccessibleHeader = False
            controle.CellSpacing = 1
            controle.GridLines = GridLines.None
            controle.AutoGenerateColumns = False
            controle.AllowPaging = True
            controle.PageSize = 10
            __BuildControl__control11(controle.SelectedRowStyle)
            __BuildControl__control12(controle.HeaderStyle)
            __BuildControl__control13(controle.RowStyle)
            __BuildControl__control14(controle.AlternatingRowStyle)
            __BuildControl__control15(controle.Columns)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control10(ByVal __ctrl As Control)
            Dim grade As GridView
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & vbCrLf & "                            "))
            grade = __BuildControlgrvGrade()
            parser.AddParsedSubObject(grade)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control34() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "lnkAtualizar"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control33(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim gatilho As AsyncPostBackTrigger = __BuildControl__control34()
            __ctrl.Add(gatilho)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdGrade() As UpdatePanel
            Dim controle As New UpdatePanel()
            Me.updGrade = controle
            controle.TemplateControl = Me
            controle.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control10))
            controle.ID = "updGrade"
            controle.UpdateMode = UpdatePanelUpdateMode.Conditional
            __BuildControl__control33(controle.Triggers)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblData() As Label
            Dim controle As New Label()
            Me.lblData = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblData"
            controle.CssClass = "PaginasLabel"
            controle.Text = "Data"
            controle.Width = New Unit(80.0R, UnitType.Pixel)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtData() As TextBox
            Dim controle As New TextBox()
            Me.txtData = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "txtData"
            controle.CssClass = "PaginasTextBox"
            controle.Width = New Unit(80.0R, UnitType.Pixel)
            controle.AutoPostBack = True
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmskData() As AjaxControlToolkit.MaskedEditExtender
            Dim controle As New AjaxControlToolkit.MaskedEditExtender()
            Me.mskData = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "mskData"
            controle.CultureName = "pt-BR"
            controle.ClearMaskOnLostFocus = False
            controle.Mask = "99/99/9999"
            controle.MaskType = AjaxControlToolkit.MaskedEditType.[Date]
            DirectCast(controle, ExtenderControl).TargetControlID = "txtData"
            controle.UserDateFormat = AjaxControlToolkit.MaskedEditUserDateFormat.DayMonthYear
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlimbData() As ImageButton
            Dim controle As New ImageButton()
            Me.imbData = controle
            controle.TemplateControl = Me
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "imbData"
            controle.Width = New Unit(21.0R, UnitType.Pixel)
            controle.Height = New Unit(21.0R, UnitType.Pixel)
            controle.ImageUrl = "~/Imagens/btCAL.gif"
            controle.ImageAlign = ImageAlign.AbsBottom
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control36(ByVal __ctrl As Control)
            Dim rotuloData As Label
            Dim data As TextBox
            Dim mascaraData As AjaxControlToolkit.MaskedEditExtender
            Dim calendarioData As ImageButton
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            <div style=""height:25px;"">" & vbCrLf & "                                "))
            rotuloData = __BuildControllblData()
            parser.AddParsedSubObject(rotuloData)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            data = __BuildControltxtData()
            parser.AddParsedSubObject(data)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            mascaraData = __BuildControlmskData()
            parser.AddParsedSubObject(mascaraData)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                                "))
            calendarioData = __BuildControlimbData()
            parser.AddParsedSubObject(calendarioData)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>    " & vbCrLf & "                        "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control38() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "calendario"
            gatilho.EventName = "SelectionChanged"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control37(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim gatilho As AsyncPostBackTrigger = __BuildControl__control38()
            __ctrl.Add(gatilho)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdDataDados() As UpdatePanel
            Dim controle As New UpdatePanel()
            Me.updDataDados = controle
            controle.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control36))
            controle.ID = "updDataDados"
            controle.UpdateMode = UpdatePanelUpdateMode.Conditional
            __BuildControl__control37(controle.Triggers)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblInicio() As Label
            Dim controle As New Label()
            Me.lblInicio = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblInicio"
            controle.CssClass = "PaginasLabel"
            controle.Text = "Início"
            controle.Width = New Unit(80.0R, UnitType.Pixel)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtInicio() As TextBox
            Dim controle As New TextBox()
            Me.txtInicio = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "txtInicio"
            controle.CssClass = "PaginasTextBox"
            controle.Width = New Unit(40.0R, UnitType.Pixel)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmskInicio() As AjaxControlToolkit.MaskedEditExtender
            Dim controle As New AjaxControlToolkit.MaskedEditExtender()
            Me.mskInicio = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "mskInicio"
            controle.ClearMaskOnLostFocus = False
            controle.Mask = "99:99"
            DirectCast(controle, ExtenderControl).TargetControlID = "txtInicio"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblFim() As Label
            Dim controle As New Label()
            Me.lblFim = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblFim"
            controle.CssClass = "PaginasLabel"
            controle.Text = "Fim"
            controle.Width = New Unit(80.0R, UnitType.Pixel)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtFim() As TextBox
            Dim controle As New TextBox()
            Me.txtFim = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "txtFim"
            controle.CssClass = "PaginasTextBox"
            controle.Width = New Unit(40.0R, UnitType.Pixel)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlmskFim() As AjaxControlToolkit.MaskedEditExtender
            Dim controle As New AjaxControlToolkit.MaskedEditExtender()
            Me.mskFim = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "mskFim"
            controle.ClearMaskOnLostFocus = False
            controle.Mask = "99:99"
            DirectCast(controle, ExtenderControl).TargetControlID = "txtFim"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblObs() As Label
            Dim controle As New Label()
            Me.lblObs = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lblObs"
            controle.CssClass = "PaginasLabel"
            controle.Text = "Observações"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControltxtObs() As TextBox
            Dim controle As New TextBox()
            Me.txtObs = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "txtObs"
            controle.CssClass = "PaginasTextBox"
            controle.Width = New Unit(295.0R, UnitType.Pixel)
            controle.TextMode = TextBoxMode.MultiLine
            controle.Height = New Unit(70.0R, UnitType.Pixel)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkCancelar() As LinkButton
            Dim controle As New LinkButton()
            Me.lnkCancelar = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkCancelar"
            controle.Width = New Unit(75.0R, UnitType.Pixel)
            controle.CssClass = "PaginasPanelBotaoTexto"
            controle.Text = "Cancelar"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkConcluir() As LinkButton
            Dim controle As New LinkButton()
            Me.lnkConcluir = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkConcluir"
            controle.Width = New Unit(75.0R, UnitType.Pixel)
            controle.CssClass = "PaginasPanelBotaoTexto"
            controle.Text = "Concluir"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidID() As HiddenField
            Dim controle As New HiddenField()
            Me.hidID = controle
            controle.ID = "hidID"
            controle.Value = "0"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivDados() As HtmlGenericControl
            Dim controle As New HtmlGenericControl("div")
            Me.divDados = controle
            controle.TemplateControl = Me
            controle.ID = "divDados"
            DirectCast(controle, IAttributeAccessor).SetAttribute("class", "PaginasPanel")
            DirectCast(controle, IAttributeAccessor).SetAttribute("style", "position:absolute; top:150px; left:200px; width:320px; height:205px; padding:10px 0px 0px 10px; display:none;")
            Dim painelData As UpdatePanel
            Dim cancelar, concluir As LinkButton
            Dim identificador As HiddenField
            Dim rotuloInicio As Label
            Dim inicio As TextBox
            Dim mascaraInicio As AjaxControlToolkit.MaskedEditExtender
            Dim rotuloFim As Label
            Dim fim As TextBox
            Dim mascaraFim As AjaxControlToolkit.MaskedEditExtender
            Dim rotuloObs As Label
            Dim obs As TextBox
            Dim parser As IParserAccessor = controle
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            painelData = __BuildControlupdDataDados()
            parser.AddParsedSubObject(painelData)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
            rotuloInicio = __BuildControllblInicio()
            parser.AddParsedSubObject(rotuloInicio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            inicio = __BuildControltxtInicio()
            parser.AddParsedSubObject(inicio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            mascaraInicio = __BuildControlmskInicio()
            parser.AddParsedSubObject(mascaraInicio)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""height:25px;"">" & vbCrLf & "                        "))
            rotuloFim = __BuildControllblFim()
            parser.AddParsedSubObject(rotuloFim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            fim = __BuildControltxtFim()
            parser.AddParsedSubObject(fim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            mascaraFim = __BuildControlmskFim()
            parser.AddParsedSubObject(mascaraFim)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""height:18px;"">" & vbCrLf & "                        "))
            rotuloObs = __BuildControllblObs()
            parser.AddParsedSubObject(rotuloObs)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""height:80px;"">" & vbCrLf & "                        "))
            obs = __BuildControltxtObs()
            parser.AddParsedSubObject(obs)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    <div style=""width:100%; height:30px;"">" & vbCrLf & "                        " & "<div class=""PaginasPanelBotaoBorda"" style=""width:75px;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            cancelar = __BuildControllnkCancelar()
            parser.AddParsedSubObject(cancelar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            " & "</div>" & vbCrLf & "                        </div>" & vbCrLf & "                        " & "<div class=""PaginasPanelBotaoBorda"" style=""width:75px;"">" & vbCrLf & "                            <div class=""PaginasPanelBotao"">" & vbCrLf & "                                "))
            concluir = __BuildControllnkConcluir()
            parser.AddParsedSubObject(concluir)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                            </div>" & vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & vbCrLf & "                    "))
            identificador = __BuildControlhidID()
            parser.AddParsedSubObject(identificador)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control35(ByVal __ctrl As Control)
            Dim divisao As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            divisao = __BuildControldivDados()
            parser.AddParsedSubObject(divisao)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control40() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "lnkConcluir"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control41() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "lnkCancelar"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control42() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "lnkIncluir"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control43() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "lnkAlterar"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control44() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "lnkExcluir"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control39(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim gatilhoConcluir As AsyncPostBackTrigger = __BuildControl__control40()
            __ctrl.Add(gatilhoConcluir)
            Dim gatilhoCancelar As AsyncPostBackTrigger = __BuildControl__control41()
            __ctrl.Add(gatilhoCancelar)
            Dim gatilhoIncluir As AsyncPostBackTrigger = __BuildControl__control42()
            __ctrl.Add(gatilhoIncluir)
            Dim gatilhoAlterar As AsyncPostBackTrigger = __BuildControl__control43()
            __ctrl.Add(gatilhoAlterar)
            Dim gatilhoExcluir As AsyncPostBackTrigger = __BuildControl__control44()
            __ctrl.Add(gatilhoExcluir)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdDados() As UpdatePanel
            Dim controle As New UpdatePanel()
            Me.updDados = controle
            controle.TemplateControl = Me
            controle.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control35))
            controle.ID = "updDados"
            controle.UpdateMode = UpdatePanelUpdateMode.Conditional
            controle.ChildrenAsTriggers = False
            __BuildControl__control39(controle.Triggers)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlhidCalendario() As HiddenField
            Dim controle As New HiddenField()
            Me.hidCalendario = controle
            controle.ID = "hidCalendario"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcalendario() As System.Web.UI.WebControls.Calendar
            Dim controle As New System.Web.UI.WebControls.Calendar()
            Me.calendario = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "calendario"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkCalendarioFechar() As LinkButton
            Dim controle As New LinkButton()
            Me.lnkCalendarioFechar = controle
            controle.ApplyStyleSheetSkin(Me)
            controle.ID = "lnkCalendarioFechar"
            controle.Text = "Fechar"
            controle.CssClass = "GridHyperlink"
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControldivCalendario() As HtmlGenericControl
            Dim controle As New HtmlGenericControl("div")
            Me.divCalendario = controle
            controle.TemplateControl = Me
            controle.ID = "divCalendario"
            DirectCast(controle, IAttributeAccessor).SetAttribute("style", "position:absolute; top:0px; left:0px; height:175px; width:192px; background-color:#FFFFFF; text-align:right; display:none;")
            Dim campoCalendario As HiddenField
            Dim calendarioControle As System.Web.UI.WebControls.Calendar
            Dim fechar As LinkButton
            Dim parser As IParserAccessor = controle
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            campoCalendario = __BuildControlhidCalendario()
            parser.AddParsedSubObject(campoCalendario)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            calendarioControle = __BuildControlcalendario()
            parser.AddParsedSubObject(calendarioControle)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            fechar = __BuildControllnkCalendarioFechar()
            parser.AddParsedSubObject(fechar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control45(ByVal __ctrl As Control)
            Dim divisao As HtmlGenericControl
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            divisao = __BuildControldivCalendario()
            parser.AddParsedSubObject(divisao)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control47() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "imbCalendarioIni"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control48() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "imbCalendarioFim"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControl__control49() As AsyncPostBackTrigger
            Dim gatilho As New AsyncPostBackTrigger()
            gatilho.ControlID = "imbData"
            gatilho.EventName = "Click"
            Return gatilho
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControl__control46(ByVal __ctrl As UpdatePanelTriggerCollection)
            Dim gatilhoIni As AsyncPostBackTrigger = __BuildControl__control47()
            __ctrl.Add(gatilhoIni)
            Dim gatilhoFim As AsyncPostBackTrigger = __BuildControl__control48()
            __ctrl.Add(gatilhoFim)
            Dim gatilhoData As AsyncPostBackTrigger = __BuildControl__control49()
            __ctrl.Add(gatilhoData)
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdCalendario() As UpdatePanel
            Dim controle As New UpdatePanel()
            Me.updCalendario = controle
            controle.TemplateControl = Me
            controle.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControl__control45))
            controle.ID = "updCalendario"
            controle.UpdateMode = UpdatePanelUpdateMode.Conditional
            __BuildControl__control46(controle.Triggers)
            Return controle
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim carregando As Label
            Dim painelDados, painelCalendario As UpdatePanel
            Dim titulo As Label
            Dim painelResposta As UpdatePanel
            Dim dadosUsuario As paginas_dadosusuario_ascx
            Dim painelData, painelBotoes As UpdatePanel
            Dim voltar As LinkButton
            Dim painelAviso, painelGrade As UpdatePanel
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divCarregando"" style=""display:none; position:fixed; top:0px; left:0px; width:100%; height:100%; background-color:#FFFFFF; z-index:100;"">" & vbCrLf & "        <div style=""margin:200px auto; width:200px;"">" & vbCrLf & "            <div style=""text-align:center;"">" & vbCrLf & "                "))
            carregando = __BuildControllblCarregando()
            parser.AddParsedSubObject(carregando)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & vbCrLf & "    <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "        <div id=""titulo"" style=""height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;"">" & vbCrLf & "            "))
            titulo = __BuildControllblTitulo()
            parser.AddParsedSubObject(titulo)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        <div style=""height:30px; text-align:center; vertical-align:middle;"">" & vbCrLf & "            "))
            painelResposta = __BuildControlupdResposta()
            parser.AddParsedSubObject(painelResposta)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        <div id=""corpo"" style=""width:100%;"">" & vbCrLf & "            "))
            dadosUsuario = __BuildControlcabecalho()
            parser.AddParsedSubObject(dadosUsuario)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "            "))
            painelData = __BuildControlupdData()
            parser.AddParsedSubObject(painelData)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        <div style=""width:100%;"">" & vbCrLf & "            <div style=""float: left; width: 80px; margin-top: 24px;"">" & vbCrLf & "                "))
            painelBotoes = __BuildControlupdBotoes()
            parser.AddParsedSubObject(painelBotoes)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                " & vbCrLf & "                <div class=""PaginasPanelBotaoBorda"" style=""width:75px; margin-top:5px;"">" & vbCrLf & "                    <div class=""PaginasPanelBotao"">" & vbCrLf & "                        "))
            voltar = __BuildControllnkVoltar()
            parser.AddParsedSubObject(voltar)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & vbCrLf & "            " & vbCrLf & "            "))
            painelAviso = __BuildControlupdAvisoCentro()
            parser.AddParsedSubObject(painelAviso)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            <div style=""float:left;"">" & vbCrLf & "                <div style=""position:relative; width:240px; overflow:auto;"">" & vbCrLf & "                    "))
            painelGrade = __BuildControlupdGrade()
            parser.AddParsedSubObject(painelGrade)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        "))
            painelDados = __BuildControlupdDados()
            parser.AddParsedSubObject(painelDados)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "        "))
            painelCalendario = __BuildControlupdCalendario()
            parser.AddParsedSubObject(painelCalendario)
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "        function desabilitaTudo() { document.getElementById(""divCarregando"").style.display = ""block""; }" & vbCrLf & "        function habilitaTudo() { document.getElementById(""divCarregando"").style.display = ""none""; }" & vbCrLf & "    </script>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgsobreaviso_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
            __ctrl.EnableEventValidation = False
            __ctrl.Theme = "padrao"
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
            Me.InitializeCulture()
            Me.AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent1)))
            Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf __BuildControlContent2)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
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
            Return 1278863128
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub

    End Class

End Namespace
