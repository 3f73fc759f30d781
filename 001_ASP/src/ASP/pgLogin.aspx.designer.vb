Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class paginas_pglogin_aspx
        Inherits Global.Paginas_pgLogin
        Implements System.Web.SessionState.IRequiresSessionState

        Private Shared __initialized As Boolean
        Private Shared __fileDependencies As Object

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgLogin.aspx"
            If Not __initialized Then
                Dim dependencies(1) As String
                dependencies(0) = "~/Paginas/pgLogin.aspx"
                dependencies(1) = "~/Paginas/pgLogin.aspx.vb"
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

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control3() As HtmlTitle
            Dim __ctrl As New HtmlTitle()
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Ponto Galnelia 4 - Login"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control2() As HtmlHead
            Dim __ctrl As New HtmlHead("head")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control3())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <link href=""../App_Themes/Padrao/Padrao.css"" rel=""Stylesheet"" type=""text/css"" />" & vbCrLf))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim __ctrl As New ScriptManager()
            Me.ScriptManager1 = __ctrl
            __ctrl.ID = "ScriptManager1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlLabel(ByVal id As String, ByVal css As String, ByVal text As String) As Label
            Dim __ctrl As New Label()
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = id
            __ctrl.CssClass = css
            __ctrl.Text = text
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlseparador() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.separador = __ctrl
            __ctrl.ID = "separador"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height:10px; border-bottom:1px solid #ACA899; margin-bottom:10px;")
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltxtUsuario() As TextBox
            Dim __ctrl As New TextBox()
            Me.txtUsuario = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtUsuario"
            __ctrl.CssClass = "PaginasTextBox"
            __ctrl.Width = New Unit(120, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlcboModoLogin() As DropDownList
            Dim __ctrl As New DropDownList()
            Me.cboModoLogin = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "cboModoLogin"
            __ctrl.CssClass = "PaginasTextBox"
            __ctrl.Width = New Unit(130, UnitType.Pixel)
            ' In Usuarios.TipoLogin order: the selected index is the login mode.
            __ctrl.Items.Add(New ListItem("Nº Folha"))
            __ctrl.Items.Add(New ListItem("Nº Identificador"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControltxtSenha() As TextBox
            Dim __ctrl As New TextBox()
            Me.txtSenha = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "txtSenha"
            __ctrl.CssClass = "PaginasTextBox"
            __ctrl.Width = New Unit(120, UnitType.Pixel)
            __ctrl.TextMode = TextBoxMode.Password
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllnkLogin() As LinkButton
            Dim __ctrl As New LinkButton()
            Me.lnkLogin = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me)
            __ctrl.ID = "lnkLogin"
            __ctrl.CssClass = "PaginasPanelBotaoTexto"
            __ctrl.Text = "Entrar"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control4(ByVal __ctrl As Control)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            Me.lblUsuario = Me.__BuildControlLabel("lblUsuario", "PaginasLabel", "Usuário")
            Me.lblUsuario.Width = New Unit(80, UnitType.Pixel)
            __parser.AddParsedSubObject(Me.lblUsuario)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControltxtUsuario())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControlcboModoLogin())
            __parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                        "))
            Me.lblSenha = Me.__BuildControlLabel("lblSenha", "PaginasLabel", "Senha")
            Me.lblSenha.Width = New Unit(80, UnitType.Pixel)
            __parser.AddParsedSubObject(Me.lblSenha)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControltxtSenha())
            __parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                        "))
            __parser.AddParsedSubObject(Me.__BuildControllnkLogin())
            __parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                        "))
            Me.lblResposta = Me.__BuildControlLabel("lblResposta", "LabelResposta", "")
            Me.lblResposta.ForeColor = System.Drawing.Color.Red
            __parser.AddParsedSubObject(Me.lblResposta)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlupdPanel() As UpdatePanel
            Dim __ctrl As New UpdatePanel()
            Me.updPanel = __ctrl
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control4))
            __ctrl.ID = "updPanel"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlfundo() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.fundo = __ctrl
            __ctrl.ID = "fundo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:100%; min-height:500px; background-color:#EFEFEF; padding-top:80px;")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <div style=""width:420px; margin:0px auto; background-color:#FFFFFF; padding:20px;"">" & vbCrLf & "                "))
            Me.lblTitulo1 = Me.__BuildControlLabel("lblTitulo1", "PaginasTitulo", "Ponto Galnelia 4")
            __parser.AddParsedSubObject(Me.lblTitulo1)
            __parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                "))
            Me.lblTitulo2 = Me.__BuildControlLabel("lblTitulo2", "PaginasSubtituloPanel", "Módulo Web")
            __parser.AddParsedSubObject(Me.lblTitulo2)
            __parser.AddParsedSubObject(New LiteralControl("<br />" & vbCrLf & "                "))
            Me.lblSlogan = Me.__BuildControlLabel("lblSlogan", "PaginasLabel", "Controle de ponto")
            __parser.AddParsedSubObject(Me.lblSlogan)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlseparador())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlupdPanel())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlform1() As HtmlForm
            Dim __ctrl As New HtmlForm()
            Me.form1 = __ctrl
            __ctrl.ID = "form1"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            __parser.AddParsedSubObject(Me.__BuildControlScriptManager1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            __parser.AddParsedSubObject(Me.__BuildControlfundo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pglogin_aspx)
            __ctrl.EnableEventValidation = False
            __ctrl.Theme = "padrao"
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
            Me.InitializeCulture()
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControl__control2())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<body>" & vbCrLf & "    "))
            __parser.AddParsedSubObject(Me.__BuildControlform1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Overrides Function GetTypeHashCode() As Integer
            Return 1913754720
        End Function
    End Class
End Namespace
