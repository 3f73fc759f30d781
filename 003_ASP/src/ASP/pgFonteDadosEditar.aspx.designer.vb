Option Explicit On
Option Strict On

Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP
    <System.Runtime.CompilerServices.CompilerGlobalScope()>
    Public Class paginas_pgfontedadoseditar_aspx
        Inherits Global.Paginas_pgFonteDadosEditar

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgFonteDadosEditar.aspx"
            If Not paginas_pgfontedadoseditar_aspx.__initialized Then
                Dim dependencies(5) As String
                dependencies(0) = "~/Paginas/pgFonteDadosEditar.aspx"
                dependencies(1) = "~/Paginas/MasterPage.master"
                dependencies(2) = "~/Paginas/MasterPage.master.vb"
                dependencies(3) = "~/Paginas/Menu.ascx"
                dependencies(4) = "~/Paginas/Menu.ascx.vb"
                dependencies(5) = "~/Paginas/pgFonteDadosEditar.aspx.vb"
                paginas_pgfontedadoseditar_aspx.__fileDependencies = Me.GetWrappedFileDependencies(dependencies)
                paginas_pgfontedadoseditar_aspx.__initialized = True
            End If
            Me.Server.ScriptTimeout = 30000000
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "        var atualizou = false;" & vbCrLf & "    </script>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblTitulo() As Label
            Dim __ctrl As New Label()
            Me.lblTitulo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblTitulo"
            __ctrl.Text = "Justificativa de Alteração do Ponto"
            __ctrl.CssClass = "PaginasTitulo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblAviso() As Label
            Dim __ctrl As New Label()
            Me.lblAviso = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblAviso"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "(Aviso)"
            __ctrl.Font.Bold = True
            __ctrl.Font.Size = New FontUnit(New Unit(10.0R, UnitType.Point))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLabel1() As Label
            Dim __ctrl As New Label()
            Me.Label1 = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Label1"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Registro"
            __ctrl.Width = New Unit(100.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblRegistro() As Label
            Dim __ctrl As New Label()
            Me.lblRegistro = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblRegistro"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "00/00/00 00:00"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControlLabel2() As Label
            Dim __ctrl As New Label()
            Me.Label2 = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "Label2"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Tipo"
            __ctrl.Width = New Unit(100.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblTipo() As Label
            Dim __ctrl As New Label()
            Me.lblTipo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblTipo"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "(Tipo)"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllblMotivo() As Label
            Dim __ctrl As New Label()
            Me.lblMotivo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lblMotivo"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Motivo"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControltxtMotivo() As TextBox
            Dim __ctrl As New TextBox()
            Me.txtMotivo = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtMotivo"
            __ctrl.CssClass = "PaginasTextBox"
            __ctrl.TextMode = TextBoxMode.MultiLine
            __ctrl.Width = New Unit(300.0R, UnitType.Pixel)
            __ctrl.Height = New Unit(110.0R, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllnkOk() As LinkButton
            Dim __ctrl As New LinkButton()
            Me.lnkOk = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lnkOk"
            __ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            __ctrl.OnClientClick = "javascript:atualizou = true;"
            __ctrl.CssClass = "PaginasPanelBotaoTexto"
            __ctrl.Text = "OK"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Function __BuildControllnkCancelar() As LinkButton
            Dim __ctrl As New LinkButton()
            Me.lnkCancelar = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lnkCancelar"
            __ctrl.Width = New Unit(75.0R, UnitType.Pixel)
            __ctrl.CssClass = "PaginasPanelBotaoTexto"
            __ctrl.Text = "Cancelar"
            __ctrl.PostBackUrl = "~/Paginas/pgSolicitacoesWeb.aspx"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""pagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "        <div id=""titulo"" style=""height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;"">" & vbCrLf & "            "))
            Dim ctrlTitulo As Label = Me.__BuildControllblTitulo()
            __parser.AddParsedSubObject(ctrlTitulo)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""height:20px;"">" & vbCrLf & "            "))
            Dim ctrlAviso As Label = Me.__BuildControllblAviso()
            __parser.AddParsedSubObject(ctrlAviso)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""height:20px;"">" & vbCrLf & "            "))
            Dim ctrlLabel1 As Label = Me.__BuildControlLabel1()
            __parser.AddParsedSubObject(ctrlLabel1)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctrlRegistro As Label = Me.__BuildControllblRegistro()
            __parser.AddParsedSubObject(ctrlRegistro)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""height:20px;"">" & vbCrLf & "            "))
            Dim ctrlLabel2 As Label = Me.__BuildControlLabel2()
            __parser.AddParsedSubObject(ctrlLabel2)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            Dim ctrlTipo As Label = Me.__BuildControllblTipo()
            __parser.AddParsedSubObject(ctrlTipo)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""height:120px; margin-top:10px"">" & vbCrLf & "            <div style=""float:left; height:20px; width:100px;"">" & vbCrLf & "                "))
            Dim ctrlMotivo As Label = Me.__BuildControllblMotivo()
            __parser.AddParsedSubObject(ctrlMotivo)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            <div style=""float:left; height:110px;"">" & vbCrLf & "                "))
            Dim ctrlTxtMotivo As TextBox = Me.__BuildControltxtMotivo()
            __parser.AddParsedSubObject(ctrlTxtMotivo)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""margin-top:10px;"">" & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
            Dim ctrlOk As LinkButton = Me.__BuildControllnkOk()
            __parser.AddParsedSubObject(ctrlOk)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px; float:left; margin-left:10px;"">" & vbCrLf & "                <div class=""PaginasPanelBotao"">" & vbCrLf & "                    "))
            Dim ctrlCancelar As LinkButton = Me.__BuildControllnkCancelar()
            __parser.AddParsedSubObject(ctrlCancelar)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </div>" & vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgfontedadoseditar_aspx)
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
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(paginas_pgfontedadoseditar_aspx.__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(paginas_pgfontedadoseditar_aspx.__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return 256245239
        End Function

        <System.Diagnostics.DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
