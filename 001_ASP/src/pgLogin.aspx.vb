' Login page for the web module. On the first GET, Page_Load fills the user name and login mode
' from cookies, renames the page from the "tipo" setting, applies an optional custom background
' and stores the system type in session. Clicking login first checks, and may rewrite, the current
' Windows user's short date format in the registry. If that check throws, an alert is shown and
' login stops. Otherwise Usuarios.TestaSenha checks the credentials, and on success the user's
' data and several configuration flags are written into session keys before redirecting to
' pgCalculos.aspx.
Imports System.Web
Imports System.Web.UI

Public Class Paginas_pgLogin
    Inherits PaginaPadrao

    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager
    Protected WithEvents lblTitulo1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblTitulo2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSlogan As Global.System.Web.UI.WebControls.Label
    Protected WithEvents separador As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblUsuario As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtUsuario As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents cboModoLogin As Global.System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblSenha As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtSenha As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lnkLogin As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblResposta As Global.System.Web.UI.WebControls.Label
    Protected WithEvents updPanel As Global.System.Web.UI.UpdatePanel
    Protected WithEvents fundo As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Reads sShortDate under HKCU\Control Panel\International. If its first letter is not "d" (for
    ''' example "M/d/yyyy"), it rewrites iDate to "1" and sShortDate to "d/M/yyyy". It returns False
    ''' only when an exception is raised, for example when the key cannot be opened for writing.
    ''' </summary>
    Private Function VerificaFormatoDataRegistro() As Boolean
        Dim key As Microsoft.Win32.RegistryKey = Nothing
        Try
            key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\International", False)
            ' Without the key or the value there is no short date pattern set that could differ.
            If key Is Nothing OrElse key.GetValue("sShortDate") Is Nothing Then Return True
            If key.GetValue("sShortDate").ToString.Substring(0, 1).ToLower() <> "d" Then
                ' The read-only handle is closed before the writable one is opened, so Finally
                ' only has to close the last key held.
                key.Close()
                key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Control Panel\International", True)
                key.SetValue("iDate", "1")
                key.SetValue("sShortDate", "d/M/yyyy")
            End If

            Return True
        Catch ex As Exception
            Return False
        Finally
            ' This also runs after the early Return True, so the key is closed on every path.
            If key IsNot Nothing Then key.Close()
        End Try
    End Function

    Protected Sub lnkLogin_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkLogin.Click

        ' A pattern that gets corrected still returns True, so the alert appears only when the
        ' registry check failed with an exception.
        If Not VerificaFormatoDataRegistro() Then
            ScriptManager.RegisterStartupScript(Me, Me.GetType(), "msg", "alert('O sistema detectou que a configuração do formato da DATA no Windows está diferente do recomendado, por favor, mude para a configuração recomendada para evitar futuros erros. \n\n Formato recomendado:dd/MM/aa ou dd/MM/aaaa (a = y nas versões em inglês) \n\n Na dúvida, consulte o suporte.');", True)
        Else
            ' SelectedIndex is cast straight to the TipoLogin enum, so the dropdown items must
            ' stay in the same order as the enum's numeric values.
            Dim user As Usuarios.stUsuario = New Usuarios(Server.MapPath("..\")).TestaSenha(txtUsuario.Text, txtSenha.Text, CType(cboModoLogin.SelectedIndex, Usuarios.TipoLogin))

            ' A non-Nothing msg_erro marks a failed login, and the page stays on the form with the
            ' message shown.
            If user.msg_erro IsNot Nothing Then
                lblResposta.Text = user.msg_erro
            Else
                ' Both cookies expire at Date.MaxValue, so they persist, and Page_Load uses them
                ' to prefill the next visit.
                Me.Response.AppendCookie(New HttpCookie("NomeUsuario", txtUsuario.Text) With {.Expires = Date.MaxValue})
                Me.Response.AppendCookie(New HttpCookie("TipoLogin", cboModoLogin.SelectedIndex.ToString()) With {.Expires = Date.MaxValue})

                Me.Session("UsuarioID") = user.id
                Me.Session("UsuarioNome") = user.nome
                Me.Session("UsuarioAltera") = user.altera
                Me.Session("UsuarioEstruturaID") = user.estrutura_id
                Me.Session("UsuarioEstruturaCodigo") = user.estrutura_codigo
                Me.Session("SolicitacoesWeb") = user.solicitacoes_web
                Me.Session("SomenteVisto") = user.somente_visto
                ' A String, as its readers compare it with "True": whether the user heads a structure.
                Me.Session("UsuarioEhGerente") = (user.estrutura_id <> 0).ToString()
                Dim banco As New BancoDeDados(Server.MapPath("..\"))
                ' Each flag is a case-insensitive substring test on config_especial, so a value
                ' such as "seltevio_fmm,daldaren_sjc" turns on two flags.
                Me.Session("DALDAREN_SJC") = banco.CarregaConfig("config_especial").ToUpper.Contains("DALDAREN_SJC")
                Me.Session("SELTEVIO_FMM") = banco.CarregaConfig("config_especial").ToUpper.Contains("SELTEVIO_FMM")
                Me.Session("SELTEVIO_PR") = banco.CarregaConfig("config_especial").ToUpper.Contains("SELTEVIO_PR")
                Me.Session("EspecialPontoDezBatidas") = (banco.CarregaConfig("ponto10").ToLower() = "true")

                ' These defaults stay in place whenever the setting is empty. CBool throws on text
                ' that is neither a boolean nor a number.
                Me.Session("PermissaoNovasJust") = True
                Me.Session("ObsObrigatorio") = False

                Dim param As String = banco.CarregaConfig("ModWeb_BloqNovasJust")
                ' The setting blocks new justifications, so its value is inverted: "True" stores
                ' False.
                If param <> "" Then Me.Session("PermissaoNovasJust") = Not CBool(param)

                param = banco.CarregaConfig("ModWeb_ObsObrigatoria")
                If param <> "" Then Me.Session("ObsObrigatorio") = CBool(param)

                param = banco.CarregaConfig("ModWeb_BloqEditMarcacoes")
                ' The value is inverted here too: a setting of "True" stores False in
                ' ModWeb_BloqEditMarcacoes, and an empty setting leaves True.
                Me.Session("ModWeb_BloqEditMarcacoes") = True
                If param <> "" Then
                    Me.Session("ModWeb_BloqEditMarcacoes") = Not CBool(param)
                End If

                param = banco.CarregaConfig("ModWeb_BloqDataFechamento")
                Me.Session("ModWeb_BloqDataFechamento") = True
                If param <> "" Then
                    Me.Session("ModWeb_BloqDataFechamento") = Not CBool(param)
                End If

                ' The session must be fully populated before this redirect, since the next page
                ' relies on these keys.
                Me.Response.Redirect("~/Paginas/pgCalculos.aspx")
            End If
        End If
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Postbacks skip this block, so values the user typed are not overwritten by the cookies.
        If Not Page.IsPostBack Then
            Dim cookie As HttpCookie = Request.Cookies("NomeUsuario")
            If cookie IsNot Nothing Then txtUsuario.Text = cookie.Value

            cookie = Request.Cookies("TipoLogin")
            ' Integer.Parse throws if the cookie holds anything but a number.
            If cookie IsNot Nothing Then cboModoLogin.SelectedIndex = Integer.Parse(cookie.Value)

            Dim banco As New BancoDeDados(Server.MapPath("..\"))
            Dim tipo As String = banco.CarregaConfig("tipo")
            If String.IsNullOrEmpty(tipo) Then tipo = "Ponto Galnelia 4"

            ' The test is case-insensitive, so only a different system name hides the second title
            ' and the slogan.
            If tipo.ToUpper <> "PONTO GALNELIA 4" Then
                Me.Title = tipo & " - Login"
                Me.lblTitulo1.Text = tipo
                Me.lblTitulo2.Visible = False
                Me.lblSlogan.Visible = False
            End If

            ' The file check uses a physical path, while the CSS url is relative to the page's
            ' folder.
            If IO.File.Exists(Server.MapPath("..\") & "\Imagens\login_fundo_especial.jpg") Then
                Me.fundo.Style("background") = "url('../Imagens/login_fundo_especial.jpg') repeat;"
                Me.separador.Style("visibility") = "hidden"
            End If

            ' TipoSistema is set before anyone logs in, so it is available even when login fails.
            Me.Session("TipoSistema") = tipo
        End If
    End Sub
End Class
