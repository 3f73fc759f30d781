Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP
    <CompilerGlobalScope()>
    Public Class paginas_pgselequipamento_aspx
        Inherits Global.Paginas_pgSelEquipamento

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgSelEquipamento.aspx"
            If Not __initialized Then
                Dim dependencies(5) As String
                dependencies(0) = "~/Paginas/pgSelEquipamento.aspx"
                dependencies(1) = "~/Paginas/MasterPage.master"
                dependencies(2) = "~/Paginas/MasterPage.master.vb"
                dependencies(3) = "~/Paginas/Menu.ascx"
                dependencies(4) = "~/Paginas/Menu.ascx.vb"
                dependencies(5) = "~/Paginas/pgSelEquipamento.aspx.vb"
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
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "        var atualizou = false;" & vbCrLf & "    </script>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTitulo() As Label
            Dim ctrl As New Label()
            Me.lblTitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTitulo"
            ctrl.Text = "Equipamento"
            ctrl.CssClass = "PaginasTitulo"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblAviso() As Label
            Dim ctrl As New Label()
            Me.lblAviso = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblAviso"
            ctrl.CssClass = "PaginasLabel"
            ctrl.Text = "(Aviso)"
            ctrl.Font.Bold = False
            ctrl.Font.Size = New FontUnit(New Unit(10.0, UnitType.Point))
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllblEmpresa() As Label
            Dim ctrl As New Label()
            Me.lblEmpresa = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblEmpresa"
            ctrl.CssClass = "PaginasLabelBaixo"
            ctrl.Width = New Unit(150.0, UnitType.Pixel)
            ctrl.Text = "Selecione o Equipamento"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlcboEQUIP() As DropDownList
            Dim ctrl As New DropDownList()
            Me.cboEQUIP = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "cboEQUIP"
            ctrl.CssClass = "PaginasTextBox"
            ctrl.Width = New Unit(218.0, UnitType.Pixel)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkTODOS() As CheckBox
            Dim ctrl As New CheckBox()
            Me.chkTODOS = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "chkTODOS"
            ctrl.CssClass = "PaginasLabelBaixo"
            ctrl.Text = "Listar todos equipamentos"
            ctrl.AutoPostBack = True
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlupdRespostaContent(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                <div style=""height:25px;"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControlcboEQUIP())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "                <div style=""height:25px; margin-top:10px"">" & vbCrLf & "                    <div style=""float:left; height:110px;"">" & vbCrLf & "                        "))
            parser.AddParsedSubObject(Me.__BuildControlchkTODOS())
            parser.AddParsedSubObject(New LiteralControl("  " & vbCrLf & "                    </div>" & vbCrLf & "                </div>" & vbCrLf & "            "))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlchkTODOSTrigger() As AsyncPostBackTrigger
            Dim trigger As New AsyncPostBackTrigger()
            trigger.ControlID = "chkTODOS"
            trigger.EventName = "CheckedChanged"
            Return trigger
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlupdRespostaTriggers(ByVal __ctrl As UpdatePanelTriggerCollection)
            __ctrl.Add(Me.__BuildControlchkTODOSTrigger())
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControlupdResposta() As UpdatePanel
            Dim ctrl As New UpdatePanel()
            Me.updResposta = ctrl
            ctrl.TemplateControl = Me
            ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlupdRespostaContent))
            ctrl.ID = "updResposta"
            ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
            Me.__BuildControlupdRespostaTriggers(ctrl.Triggers)
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkOk() As LinkButton
            Dim ctrl As New LinkButton()
            Me.lnkOk = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkOk"
            ctrl.Width = New Unit(75.0, UnitType.Pixel)
            ctrl.OnClientClick = "javascript:atualizou = true;"
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "OK"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Function __BuildControllnkCancelar() As LinkButton
            Dim ctrl As New LinkButton()
            Me.lnkCancelar = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lnkCancelar"
            ctrl.Width = New Unit(75.0, UnitType.Pixel)
            ctrl.CssClass = "PaginasPanelBotaoTexto"
            ctrl.Text = "Cancelar"
            ctrl.PostBackUrl = "~/Paginas/pgSolicitacoesWeb.aspx"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "        <div id=""titulo"" style=""height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;"">" & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControllblTitulo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""height:20px;"">" & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControllblAviso())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""height:25px;"">" & vbCrLf & "            "))
            parser.AddParsedSubObject(Me.__BuildControllblEmpresa())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & vbCrLf & "        "))
            parser.AddParsedSubObject(Me.__BuildControlupdResposta())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        " & vbCrLf & "        <div style=""margin-top:10px;"">" & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControllnkOk())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left; margin-left:10px;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
            parser.AddParsedSubObject(Me.__BuildControllnkCancelar())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgselequipamento_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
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
            Return 1660982611
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
