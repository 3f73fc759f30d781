' Builds the page where a user either picks a name from lstJustificativas or types a new one, and
' links each control to the Paginas_pgSelecionarJustificativa base class by storing it in that
' class's field. FrameworkInitialize calls __BuildControlTree, which adds the head (title plus
' client script) and form1, and form1 calls one builder per control in markup order. The selection
' itself is handled in the browser: the script toggles which input is enabled and hands the chosen
' name to the window that opened this one. The shared fields hold the file dependency list, which
' only the first instance builds.
Namespace ASP

<System.Runtime.CompilerServices.CompilerGlobalScope()> _
Public Class paginas_pgselecionarjustificativa_aspx
    Inherits Paginas_pgSelecionarJustificativa
    ' The page reads PermissaoNovasJust from the session.
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Set by the first instance so later instances reuse the dependency list already stored in
    ''' __fileDependencies instead of rebuilding it.
    ''' </summary>
    Private Shared __initialized As Boolean
    ''' <summary>
    ''' Passed to SetStringResourcePointer in FrameworkInitialize.
    ''' </summary>
    Private Shared __stringResource As Object
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Paginas/pgSelecionarJustificativa.aspx"
        If Not __initialized Then
            Dim dependencies As String() = New String(1) {}
            dependencies(0) = "~/Paginas/pgSelecionarJustificativa.aspx"
            dependencies(1) = "~/Paginas/pgSelecionarJustificativa.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Me.Server.ScriptTimeout = 30000000
    End Sub

    ''' <summary>
    ''' With automatic event wiring off, the code-behind's Page_Load still runs because it is
    ''' attached with Handles Me.Load.
    ''' </summary>
    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control3() As System.Web.UI.HtmlControls.HtmlTitle
        Dim title As New System.Web.UI.HtmlControls.HtmlTitle()
        Dim parser As System.Web.UI.IParserAccessor = title
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl("Selecionar Justificativa"))
        Return title
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlHead
        ' Both script functions find elements by the bare IDs given to the controls below, so
        ' renaming a control's ID means changing the script too.
        Dim head As New System.Web.UI.HtmlControls.HtmlHead("head")
        Dim title As System.Web.UI.HtmlControls.HtmlTitle = __BuildControl__control3()
        Dim parser As System.Web.UI.IParserAccessor = head
        parser.AddParsedSubObject(title)
        ' pageLoad attaches itself to both radios' onclick, so every click re-runs it. With
        ' radInformarNova checked, the list is disabled and the text box enabled; otherwise it is
        ' the reverse. When the new-name area is not rendered, nova and txt are null and the list
        ' stays enabled. fecharJanela takes the typed text if the new option is checked, else the
        ' selected item's text, else an empty string. It calls retornaJustificativa only if the
        ' opener is still open and defines it.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & "        // The list or the new name, as the radio buttons choose." & vbCrLf & "        function pageLoad() {" & vbCrLf & "            var nova = document.getElementById('radInformarNova');" & vbCrLf & "            var txt = document.getElementById('txtJustificativa');" & vbCrLf & "            document.getElementById('radSelecionar').onclick = pageLoad;" & vbCrLf & "            if (nova) nova.onclick = pageLoad;" & vbCrLf & "            document.getElementById('lstJustificativas').disabled = (nova != null && nova.checked);" & vbCrLf & "            if (txt) txt.disabled = !(nova != null && nova.checked);" & vbCrLf & "        }" & vbCrLf & vbCrLf & "        // Hands the chosen name to the page that opened this window and closes it." & vbCrLf & "        function fecharJanela() {" & vbCrLf & "            var nome = '';" & vbCrLf & "            var nova = document.getElementById('radInformarNova');" & vbCrLf & "            var lst = document.getElementById('lstJustificativas');" & vbCrLf & "            if (nova != null && nova.checked) nome = document.getElementById('txtJustificativa').value;" & vbCrLf & "            else if (lst.selectedIndex >= 0) nome = lst.options[lst.selectedIndex].text;" & vbCrLf & "            if (window.opener && !window.opener.closed && window.opener.retornaJustificativa) window.opener.retornaJustificativa(nome);" & vbCrLf & "            window.close();" & vbCrLf & "        }" & vbCrLf & "    </script>" & vbCrLf))
        Return head
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlScriptManager1() As System.Web.UI.ScriptManager
        ' The script manager must come before updProcurar in the form, because an UpdatePanel
        ' needs one on the page. It also makes ASP.NET AJAX call the global pageLoad function.
        Dim manager As New System.Web.UI.ScriptManager()
        ScriptManager1 = manager
        manager.ID = "ScriptManager1"
        Return manager
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllblTitulo() As System.Web.UI.WebControls.Label
        Dim label As New System.Web.UI.WebControls.Label()
        ' Each builder stores its control in the base class field first, which is how the
        ' code-behind reaches it, then configures it.
        lblTitulo = label
        ' The theme's stylesheet skin is applied before the explicit properties, so the values set
        ' below take precedence over the skin.
        label.ApplyStyleSheetSkin(Me)
        label.ID = "lblTitulo"
        label.CssClass = "ProcurarPessoaTitulo"
        label.Text = "Justificativas"
        Return label
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlradSelecionar() As System.Web.UI.WebControls.RadioButton
        Dim radio As New System.Web.UI.WebControls.RadioButton()
        radSelecionar = radio
        radio.ApplyStyleSheetSkin(Me)
        radio.ID = "radSelecionar"
        ' Checked at first display, so pageLoad starts with the list enabled and the text box
        ' disabled.
        radio.Checked = True
        ' Sharing the group tipo with radInformarNova makes the two options mutually exclusive in
        ' the browser.
        radio.GroupName = "tipo"
        radio.Text = "Selecionar uma justificativa existente"
        radio.CssClass = "PaginasLabel"
        Return radio
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllstJustificativas() As System.Web.UI.WebControls.ListBox
        Dim list As New System.Web.UI.WebControls.ListBox()
        lstJustificativas = list
        list.ApplyStyleSheetSkin(Me)
        list.ID = "lstJustificativas"
        list.Width = New System.Web.UI.WebControls.Unit(150.0, System.Web.UI.WebControls.UnitType.Pixel)
        list.Height = New System.Web.UI.WebControls.Unit(200.0, System.Web.UI.WebControls.UnitType.Pixel)
        list.CssClass = "PaginasLabel"
        Return list
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlradInformarNova() As System.Web.UI.WebControls.RadioButton
        Dim radio As New System.Web.UI.WebControls.RadioButton()
        radInformarNova = radio
        radio.ApplyStyleSheetSkin(Me)
        radio.ID = "radInformarNova"
        radio.GroupName = "tipo"
        radio.Text = "Informar uma nova justificativa"
        radio.CssClass = "PaginasLabel"
        Return radio
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControltxtJustificativa() As System.Web.UI.WebControls.TextBox
        Dim text As New System.Web.UI.WebControls.TextBox()
        txtJustificativa = text
        text.ApplyStyleSheetSkin(Me)
        text.ID = "txtJustificativa"
        text.CssClass = "PaginasTextBox"
        ' The browser stops input at 7 characters, so the name handed to the opener is never
        ' longer than that.
        text.MaxLength = 7
        text.Width = New System.Web.UI.WebControls.Unit(100.0, System.Web.UI.WebControls.UnitType.Pixel)
        Return text
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControldiv_nova_just() As System.Web.UI.HtmlControls.HtmlGenericControl
        ' Putting the new-name radio and text box inside one server div lets the code-behind hide
        ' both with a single Visible flag.
        Dim div As New System.Web.UI.HtmlControls.HtmlGenericControl("div")
        div_nova_just = div
        div.ID = "div_nova_just"
        Dim radio As System.Web.UI.WebControls.RadioButton
        Dim text As System.Web.UI.WebControls.TextBox
        Dim parser As System.Web.UI.IParserAccessor = div
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                "))
        radio = __BuildControlradInformarNova()
        parser.AddParsedSubObject(radio)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                <br />" & vbCrLf & "                "))
        text = __BuildControltxtJustificativa()
        parser.AddParsedSubObject(text)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "            "))
        Return div
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllnkConcluir() As System.Web.UI.WebControls.LinkButton
        Dim link As New System.Web.UI.WebControls.LinkButton()
        lnkConcluir = link
        ' This link is built inside the update panel's template, so its TemplateControl is set to
        ' the page explicitly.
        link.TemplateControl = Me
        link.ApplyStyleSheetSkin(Me)
        link.ID = "lnkConcluir"
        link.CssClass = "PaginasPanelBotaoTexto"
        link.Text = "Concluir"
        link.Width = New System.Web.UI.WebControls.Unit(80.0, System.Web.UI.WebControls.UnitType.Pixel)
        ' A click runs fecharJanela in the browser; that is the path by which the chosen name
        ' reaches the opener.
        link.OnClientClick = "fecharJanela()"
        Return link
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControllnkFechar() As System.Web.UI.WebControls.LinkButton
        Dim link As New System.Web.UI.WebControls.LinkButton()
        lnkFechar = link
        link.TemplateControl = Me
        link.ApplyStyleSheetSkin(Me)
        link.ID = "lnkFechar"
        link.CssClass = "PaginasPanelBotaoTexto"
        link.Text = "Fechar"
        link.Width = New System.Web.UI.WebControls.Unit(80.0, System.Web.UI.WebControls.UnitType.Pixel)
        ' Closes the window without calling the opener, so no name is returned.
        link.OnClientClick = "javascript: window.close();"
        Return link
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControl__control4(ByVal __ctrl As System.Web.UI.Control)
        Dim concluir As System.Web.UI.WebControls.LinkButton
        Dim fechar As System.Web.UI.WebControls.LinkButton
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                    <div class=""PaginasPanelBotaoBorda"" style=""width:80px; float:left;"">" & vbCrLf & "                        <div class=""PaginasPanelBotao"">" & vbCrLf & "                            "))
        concluir = __BuildControllnkConcluir()
        parser.AddParsedSubObject(concluir)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                    <div class=""PaginasPanelBotaoBorda"" style=""width:80px; margin-left:10px; float:left;"">" & vbCrLf & "                        <div class=""PaginasPanelBotao"">" & vbCrLf & "                            "))
        fechar = __BuildControllnkFechar()
        parser.AddParsedSubObject(fechar)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "                        </div>" & vbCrLf & "                    </div>" & vbCrLf & "                "))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlupdProcurar() As System.Web.UI.UpdatePanel
        Dim panel As New System.Web.UI.UpdatePanel()
        updProcurar = panel
        ' The template is built through this delegate, so lnkConcluir and lnkFechar are assigned
        ' only when the panel instantiates its template.
        panel.ContentTemplate = New System.Web.UI.CompiledTemplateBuilder(New System.Web.UI.BuildTemplateMethod(AddressOf __BuildControl__control4))
        panel.ID = "updProcurar"
        Return panel
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
        ' The form's children go in markup order, each separated by literal markup: ScriptManager1
        ' first, then the title, the options, the list, div_nova_just and updProcurar.
        Dim form As New System.Web.UI.HtmlControls.HtmlForm()
        form1 = form
        form.ID = "form1"
        Dim manager As System.Web.UI.ScriptManager
        Dim label As System.Web.UI.WebControls.Label
        Dim radio As System.Web.UI.WebControls.RadioButton
        Dim list As System.Web.UI.WebControls.ListBox
        Dim div As System.Web.UI.HtmlControls.HtmlGenericControl
        Dim panel As System.Web.UI.UpdatePanel
        Dim parser As System.Web.UI.IParserAccessor = form
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    "))
        manager = __BuildControlScriptManager1()
        parser.AddParsedSubObject(manager)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    " & vbCrLf & "    <div style=""padding:10px 10px 10px 10px;"">" & vbCrLf & "        <div style=""width:100%; height:40px;"">" & vbCrLf & "            "))
        label = __BuildControllblTitulo()
        parser.AddParsedSubObject(label)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""width:100%;"">" & vbCrLf & "            "))
        radio = __BuildControlradSelecionar()
        parser.AddParsedSubObject(radio)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "            <div style=""margin-left:8px; margin-top:5px; height:200px;"">" & vbCrLf & "                "))
        list = __BuildControllstJustificativas()
        parser.AddParsedSubObject(list)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            "))
        div = __BuildControldiv_nova_just()
        parser.AddParsedSubObject(div)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        " & vbCrLf & "        <div style=""width:100%; height:20px; margin-top:10px;"">" & vbCrLf & "            "))
        panel = __BuildControlupdProcurar()
        parser.AddParsedSubObject(panel)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    </div>" & vbCrLf & "    " & vbCrLf & "    "))
        Return form
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgselecionarjustificativa_aspx)
        ' Page settings come before any control is built; Theme in particular can only be set up
        ' to PreInit, and this runs earlier, during FrameworkInitialize.
        __ctrl.EnableEventValidation = False
        __ctrl.Theme = "padrao"
        __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never
        ' Culture is set before any control is created.
        Me.InitializeCulture()
        Dim head As System.Web.UI.HtmlControls.HtmlHead
        Dim form As System.Web.UI.HtmlControls.HtmlForm
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & vbCrLf))
        head = __BuildControl__control2()
        parser.AddParsedSubObject(head)
        ' The body onload calls pageLoad, and ASP.NET AJAX also calls it after loading. Because it
        ' only re-applies state from the radio buttons, running it twice gives the same result.
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<body class=""BodyClaro"" onload=""pageLoad()"">" & vbCrLf & "    "))
        form = __BuildControlform1()
        parser.AddParsedSubObject(form)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & vbCrLf & "</html>"))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        ' Building the tree here, before Init, means the controls exist when view state and
        ' postback data are applied.
        MyBase.FrameworkInitialize()
        Me.SetStringResourcePointer(__stringResource, 0)
        __BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        ' Turns on request validation, so reading form, query string or cookie values that contain
        ' markup-like content throws an HttpRequestValidationException.
        Me.Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return 365067892
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
