Option Strict On
Option Explicit On


Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class paginas_pgperiodoencerrado_aspx
        Inherits Global.Paginas_pgPeriodoEncerrado

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgPeriodoEncerrado.aspx"
            If Not __initialized Then
                Dim dependencies As String() = New String(7) {}
                dependencies(0) = "~/Paginas/pgPeriodoEncerrado.aspx"
                dependencies(1) = "~/Paginas/MasterPage.master"
                dependencies(2) = "~/Paginas/MasterPage.master.vb"
                dependencies(3) = "~/Paginas/Menu.ascx"
                dependencies(4) = "~/Paginas/Menu.ascx.vb"
                dependencies(5) = "~/Paginas/pgPeriodoEncerrado.aspx.vb"
                dependencies(6) = "~/Paginas/DadosUsuario.ascx"
                dependencies(7) = "~/Paginas/DadosUsuario.ascx.vb"
                __fileDependencies = GetWrappedFileDependencies(dependencies)
                __initialized = True
            End If
            Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblCarregando() As System.Web.UI.WebControls.Label
            Dim ctrl As System.Web.UI.WebControls.Label = New System.Web.UI.WebControls.Label()
            lblCarregando = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblCarregando"
            ctrl.CssClass = "lblCarregando"
            ctrl.Text = "Carregando..."
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblTitulo() As System.Web.UI.WebControls.Label
            Dim ctrl As System.Web.UI.WebControls.Label = New System.Web.UI.WebControls.Label()
            lblTitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTitulo"
            ctrl.Text = "Período Encerrado"
            ctrl.CssClass = "PaginasTitulo"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblResposta() As System.Web.UI.WebControls.Label
            Dim ctrl As System.Web.UI.WebControls.Label = New System.Web.UI.WebControls.Label()
            lblResposta = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblResposta"
            ctrl.CssClass = "LabelResposta"
            ctrl.ForeColor = System.Drawing.Color.Red
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control2(ByVal __ctrl As System.Web.UI.Control)
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                "))
            Dim resposta As System.Web.UI.WebControls.Label = __BuildControllblResposta()
            parser.AddParsedSubObject(resposta)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControl__control4() As System.Web.UI.AsyncPostBackTrigger
            Dim trigger As System.Web.UI.AsyncPostBackTrigger = New System.Web.UI.AsyncPostBackTrigger()
            trigger.ControlID = "lnkSalvar"
            trigger.EventName = "Click"
            Return trigger
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control3(ByVal __ctrl As System.Web.UI.UpdatePanelTriggerCollection)
            Dim trigger As System.Web.UI.AsyncPostBackTrigger = __BuildControl__control4()
            __ctrl.Add(trigger)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdResposta() As System.Web.UI.UpdatePanel
            Dim ctrl As System.Web.UI.UpdatePanel = New System.Web.UI.UpdatePanel()
            updResposta = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control2))
            ctrl.ID = "updResposta"
            ctrl.UpdateMode = System.Web.UI.UpdatePanelUpdateMode.Conditional
            __BuildControl__control3(ctrl.Triggers)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcabecalho() As paginas_dadosusuario_ascx
            Dim ctrl As paginas_dadosusuario_ascx = New paginas_dadosusuario_ascx()
            cabecalho = ctrl
            ctrl.InitializeAsUserControl(Me.Page)
            ctrl.ID = "cabecalho"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblData() As System.Web.UI.WebControls.Label
            Dim ctrl As System.Web.UI.WebControls.Label = New System.Web.UI.WebControls.Label()
            lblData = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblData"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "Período Encerrado"
            ctrl.Width = New System.Web.UI.WebControls.Unit(120.0R, System.Web.UI.WebControls.UnitType.Pixel)
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtData() As System.Web.UI.WebControls.TextBox
            Dim ctrl As System.Web.UI.WebControls.TextBox = New System.Web.UI.WebControls.TextBox()
            txtData = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "txtData"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New System.Web.UI.WebControls.Unit(70.0R, System.Web.UI.WebControls.UnitType.Pixel)
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlmskData() As AjaxControlToolkit.MaskedEditExtender
            Dim ctrl As AjaxControlToolkit.MaskedEditExtender = New AjaxControlToolkit.MaskedEditExtender()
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

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlimbCalendario() As System.Web.UI.WebControls.ImageButton
            Dim ctrl As System.Web.UI.WebControls.ImageButton = New System.Web.UI.WebControls.ImageButton()
            imbCalendario = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "imbCalendario"
            ctrl.Width = New System.Web.UI.WebControls.Unit(21.0R, System.Web.UI.WebControls.UnitType.Pixel)
            ctrl.Height = New System.Web.UI.WebControls.Unit(21.0R, System.Web.UI.WebControls.UnitType.Pixel)
            ctrl.ImageUrl = "~/Imagens/btCAL.gif"
            ctrl.ImageAlign = System.Web.UI.WebControls.ImageAlign.AbsMiddle
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlhidDataSalva() As System.Web.UI.WebControls.HiddenField
            Dim ctrl As System.Web.UI.WebControls.HiddenField = New System.Web.UI.WebControls.HiddenField()
            hidDataSalva = ctrl
            ctrl.TemplateControl = Me
            ctrl.ID = "hidDataSalva"
            ctrl.Value = ""
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlcalendario() As System.Web.UI.WebControls.Calendar
            Dim ctrl As System.Web.UI.WebControls.Calendar = New System.Web.UI.WebControls.Calendar()
            calendario = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "calendario"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllnkCalendarioFechar() As System.Web.UI.WebControls.LinkButton
            Dim ctrl As System.Web.UI.WebControls.LinkButton = New System.Web.UI.WebControls.LinkButton()
            lnkCalendarioFechar = ctrl
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkCalendarioFechar"
            ctrl.Text = "Fechar"
            ctrl.CssClass = "GridHyperlink"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControldivCalendario() As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim ctrl As System.Web.UI.HtmlControls.HtmlGenericControl = New System.Web.UI.HtmlControls.HtmlGenericControl("div")
            divCalendario = ctrl
            ctrl.TemplateControl = Me
            ctrl.Visible = False
            ctrl.ID = "divCalendario"
            CType(ctrl, System.Web.UI.IAttributeAccessor).SetAttribute("style", "position:absolute; top:75px; left:175px; height:175px; width:192px; background-color:#FFFFFF; text-align:right; z-index:0; ")
            Dim calendar As System.Web.UI.WebControls.Calendar
            Dim fechar As System.Web.UI.WebControls.LinkButton
            Dim parser As System.Web.UI.IParserAccessor = ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            calendar = __BuildControlcalendario()
            parser.AddParsedSubObject(calendar)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            fechar = __BuildControllnkCalendarioFechar()
            parser.AddParsedSubObject(fechar)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                "))
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControl__control5(ByVal __ctrl As System.Web.UI.Control)
            Dim labelData As System.Web.UI.WebControls.Label
            Dim textData As System.Web.UI.WebControls.TextBox
            Dim mask As AjaxControlToolkit.MaskedEditExtender
            Dim imageCalendar As System.Web.UI.WebControls.ImageButton
            Dim hidden As System.Web.UI.WebControls.HiddenField
            Dim divCalendar As System.Web.UI.HtmlControls.HtmlGenericControl
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                <div id=""data"" style=""height:28px; margin-top: 5px;"">" & vbCrLf & "                    "))
            labelData = __BuildControllblData()
            parser.AddParsedSubObject(labelData)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            textData = __BuildControltxtData()
            parser.AddParsedSubObject(textData)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            mask = __BuildControlmskData()
            parser.AddParsedSubObject(mask)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            imageCalendar = __BuildControlimbCalendario()
            parser.AddParsedSubObject(imageCalendar)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    "))
            hidden = __BuildControlhidDataSalva()
            parser.AddParsedSubObject(hidden)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                "))
            divCalendar = __BuildControldivCalendario()
            parser.AddParsedSubObject(divCalendar)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "            "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlupdData() As System.Web.UI.UpdatePanel
            Dim ctrl As System.Web.UI.UpdatePanel = New System.Web.UI.UpdatePanel()
            updData = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control5))
            ctrl.ID = "updData"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlchkTODOS() As System.Web.UI.WebControls.CheckBox
            Dim ctrl As System.Web.UI.WebControls.CheckBox = New System.Web.UI.WebControls.CheckBox()
            chkTODOS = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkTODOS"
            ctrl.CssClass = "PaginasLabelBaixo"
            ctrl.Text = "Aplicar a todos os funcionários"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllnkSalvar() As System.Web.UI.WebControls.LinkButton
            Dim ctrl As System.Web.UI.WebControls.LinkButton = New System.Web.UI.WebControls.LinkButton()
            lnkSalvar = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkSalvar"
            ctrl.Width = New System.Web.UI.WebControls.Unit(75.0R, System.Web.UI.WebControls.UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Salvar"
            ctrl.OnClientClick = "salvar_click()"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllnkVoltar() As System.Web.UI.WebControls.LinkButton
            Dim ctrl As System.Web.UI.WebControls.LinkButton = New System.Web.UI.WebControls.LinkButton()
            lnkVoltar = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkVoltar"
            ctrl.OnClientClick = "javascript:history.go(-1); return false;"
            ctrl.Width = New System.Web.UI.WebControls.Unit(75.0R, System.Web.UI.WebControls.UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Voltar"
            Return ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As System.Web.UI.Control)
            Dim carregando As System.Web.UI.WebControls.Label
            Dim titulo As System.Web.UI.WebControls.Label
            Dim resposta As System.Web.UI.UpdatePanel
            Dim dadosUsuario As paginas_dadosusuario_ascx
            Dim data As System.Web.UI.UpdatePanel
            Dim todos As System.Web.UI.WebControls.CheckBox
            Dim salvar As System.Web.UI.WebControls.LinkButton
            Dim voltar As System.Web.UI.WebControls.LinkButton
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "<div id=""carregando"" style=""display:none; position:absolute; top:0px; left:0px; width:100%; height:100%; z-index:10;"">" & vbCrLf & "    <div style=""margin:150px auto 0px auto; width:200px; text-align:center;"">" & vbCrLf & "        "))
            carregando = __BuildControllblCarregando()
            parser.AddParsedSubObject(carregando)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    </div>" & vbCrLf & "</div>" & vbCrLf & vbCrLf & "<script type=""text/javascript"">" & vbCrLf & "    function salvar_click() {" & vbCrLf & "        document.getElementById('carregando').style.display = '';" & vbCrLf & "    }" & vbCrLf & vbCrLf & "    function fecha_carregando() {" & vbCrLf & "        document.getElementById('carregando').style.display = 'none';" & vbCrLf & "    }" & vbCrLf & "</script>" & vbCrLf & vbCrLf & "<div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "    <div id=""titulo"" style=""height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;"">" & vbCrLf & "        "))
            titulo = __BuildControllblTitulo()
            parser.AddParsedSubObject(titulo)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    </div>" & vbCrLf & "        " & vbCrLf & "    <div id=""resposta"" style=""width:95%; text-align:left; height:auto; text-align: center;"">" & vbCrLf & "        "))
            resposta = __BuildControlupdResposta()
            parser.AddParsedSubObject(resposta)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    </div>" & vbCrLf & "        " & vbCrLf & "    <div id=""corpo"" style=""width:100%; margin-top: 5px;"">" & vbCrLf & "        " & vbCrLf & "        "))
            dadosUsuario = __BuildControlcabecalho()
            parser.AddParsedSubObject(dadosUsuario)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        " & vbCrLf & "        "))
            data = __BuildControlupdData()
            parser.AddParsedSubObject(data)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "        <div style=""margin-top: 10px"">" & vbCrLf & "            "))
            todos = __BuildControlchkTODOS()
            parser.AddParsedSubObject(todos)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "            <br />" & vbCrLf & "            <br />" & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left; margin-bottom: 10px;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
            salvar = __BuildControllnkSalvar()
            parser.AddParsedSubObject(salvar)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; margin-left:7px; float:left; margin-bottom: 10px;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
            voltar = __BuildControllnkVoltar()
            parser.AddParsedSubObject(voltar)
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "</div>" & vbCrLf & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgperiodoencerrado_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
            __ctrl.EnableEventValidation = False
            __ctrl.Theme = "padrao"
            __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never
            InitializeCulture()
            AddContentTemplate("head", New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlContent1)))
            AddContentTemplate("ContentPlaceHolder1", New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControlContent2)))
            Dim parser As System.Web.UI.IParserAccessor = __ctrl
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf))
            parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            __BuildControlTree(Me)
            AddWrappedFileDependencies(__fileDependencies)
            Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1312935190
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
