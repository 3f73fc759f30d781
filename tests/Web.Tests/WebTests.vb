Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>A copy of the built site (install/web) with its own psec.dat, served by start-web.sh on a free port.</summary>
Public Class Site
    Implements IDisposable

    ''' <summary>
    ''' Seed rows appended to the schema script and run by sqlite3 in one pass. The tests lean on
    ''' them: folha 40 is blocked, folha 50 has an empty password, two employees have no PIS, and
    ''' only the first structure has its last column set.
    ''' </summary>
    Private Const Dados As String = "
insert into configs values ('tipo', 'Ponto Teste'), ('config_especial', 'SELTEVIO_FMM'), ('ModWeb_BloqDataFechamento', 'True');
insert into departamentos values (1, 'Vendas'), (2, 'Fabrica');
insert into funcoes values (1, 'Gerente'), (2, 'Operador');
insert into estruturas values (1, '01', 'Matriz', 1), (2, '01.01', 'Filial A', null), (3, '01.02', 'Filial B', null);
insert into funcionarios (id, nome, n_folha, n_identificador, n_pis, departamento_id, funcao_id, estrutura_id, web_senha, web_nao_altera, web_solicitacoes, web_bloqueado) values
 (1, 'Ana', '10', '100', '111', 1, 1, 1, 's1', 0, 1, 0), (2, 'Bruno', '20', '200', '222', 2, 2, 2, 's2', 1, 0, 0),
 (3, 'Carla', '30', '300', '333', 2, 2, 3, 's3', 1, 1, 0), (4, 'Davi', '40', '400', null, 2, 2, 3, 's4', 0, 0, 1),
 (5, 'Eva', '50', '500', null, 2, 2, 3, '', 0, 0, 0);"

    ''' <summary>
    ''' A fresh GUID per instance keeps two live sites, such as the one built by the registry test,
    ''' from sharing files. Dispose deletes the folder.
    ''' </summary>
    Public ReadOnly Pasta As String = Path.Combine(Path.GetTempPath(), "web-tests-" & Guid.NewGuid().ToString("N"))
    Public ReadOnly Url As String
    Private ReadOnly Script As String

    Public Sub New()
        Me.New(Nothing)
    End Sub

    ''' <summary>With casa, the server runs with that HOME (its account's Mono registry).</summary>
    Friend Sub New(casa As String)
        Dim raiz As String = AppDomain.CurrentDomain.BaseDirectory
        ' Climbs from the test binaries' folder until a folder holds start-web.sh. TrimEnd drops
        ' the trailing slash, so GetDirectoryName returns the parent rather than the same folder.
        Do Until File.Exists(Path.Combine(raiz, "start-web.sh"))
            raiz = Path.GetDirectoryName(raiz.TrimEnd("/"c))
        Loop
        Script = Path.Combine(raiz, "start-web.sh")
        Copia(Path.Combine(raiz, "install", "web"), Path.Combine(Pasta, "web"))
        ' The database goes into Pasta itself, beside the copied web folder, not inside it.
        Executa("sqlite3", Path.Combine(Pasta, "psec.dat"), File.ReadAllText(Path.Combine(raiz, "db", "schema.sql")) & Dados)
        ' Binding port 0 lets the OS choose a free loopback port. The listener is stopped at once
        ' so the server can bind that number.
        Dim l As New Sockets.TcpListener(IPAddress.Loopback, 0)
        l.Start()
        Dim porta As Integer = CType(l.LocalEndpoint, IPEndPoint).Port
        l.Stop()
        ' Whatever the script prints, trimmed and with pgLogin.aspx removed, becomes the base that
        ' tests append page names to.
        Url = Executa("bash", Script & " " & porta & " " & Pasta, "", casa).Trim().Replace("pgLogin.aspx", "")
    End Sub

    ''' <summary>
    ''' Recursive copy. File.Copy without overwrite would throw on an existing file, which cannot
    ''' happen in the newly named Pasta.
    ''' </summary>
    Private Shared Sub Copia(de As String, para As String)
        Directory.CreateDirectory(para)
        For Each f In Directory.GetFiles(de) : File.Copy(f, Path.Combine(para, Path.GetFileName(f))) : Next
        For Each d In Directory.GetDirectories(de) : Copia(d, Path.Combine(para, Path.GetFileName(d))) : Next
    End Sub

    ''' <summary>
    ''' Writes entrada to stdin and closes it, so sqlite3 sees end of input and exits. All of stdout
    ''' is read before WaitForExit, so a full pipe cannot stall the child. Stderr is not redirected.
    ''' With casa only HOME is replaced; the rest of the environment is inherited.
    ''' </summary>
    Private Shared Function Executa(programa As String, args As String, entrada As String, Optional casa As String = Nothing) As String
        Dim psi As New ProcessStartInfo(programa, args) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True}
        If casa IsNot Nothing Then psi.EnvironmentVariables("HOME") = casa
        Dim p = Process.Start(psi)
        p.StandardInput.Write(entrada)
        p.StandardInput.Close()
        Dim saida = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return saida
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stops the server through the script's stop mode for the same folder before deleting the
        ' files it runs from.
        Executa("bash", Script & " stop " & Pasta, "")
        Directory.Delete(Pasta, True)
    End Sub
End Class

''' <summary>A browser without script: keeps cookies, posts forms back with their hidden fields.</summary>
Public Class Navegador
    ''' <summary>
    ''' Shared by every request of this browser, so the session cookie from login reaches later
    ''' pages. Tests may also preload cookies.
    ''' </summary>
    Public ReadOnly Cookies As New CookieContainer()
    ''' <summary>
    ''' Filled from the last response: the status code, Location (Nothing when absent), the body,
    ''' and the URL requested. Segue, Envia and the lookups read these.
    ''' </summary>
    Public Status As Integer, Destino As String, Html As String, Endereco As String
    ''' <summary>Posts as the page's script manager does a partial update; the answer is its list of panels.</summary>
    Public Parcial As Boolean

    ''' <summary>
    ''' A GET without campos, an urlencoded POST with them. Redirects are not followed, so tests can
    ''' check 302 and Location themselves.
    ''' </summary>
    Public Sub Abre(url As String, Optional campos As Dictionary(Of String, String) = Nothing)
        Dim req = CType(WebRequest.Create(url), HttpWebRequest)
        req.CookieContainer = Cookies
        req.AllowAutoRedirect = False
        req.UserAgent = "Mozilla/5.0"
        If campos IsNot Nothing Then
            req.Method = "POST"
            req.ContentType = "application/x-www-form-urlencoded"
            ' This header makes ASP.NET answer in its delta format, a list of panels, instead of a
            ' whole page.
            If Parcial Then req.Headers("X-MicrosoftAjax") = "Delta=true"
            Dim corpo = Encoding.UTF8.GetBytes(String.Join("&", campos.Select(Function(c) Uri.EscapeDataString(c.Key) & "=" & Uri.EscapeDataString(c.Value))))
            Using s = req.GetRequestStream() : s.Write(corpo, 0, corpo.Length) : End Using
        End If
        Dim resp As HttpWebResponse
        Try
            resp = CType(req.GetResponse(), HttpWebResponse)
        Catch ex As WebException When ex.Response IsNot Nothing
            resp = CType(ex.Response, HttpWebResponse)
        End Try
        Using r As New StreamReader(resp.GetResponseStream(), Encoding.UTF8)
            Status = resp.StatusCode
            Destino = resp.Headers("Location")
            Html = r.ReadToEnd()
        End Using
        ' Set only after the response, so Segue resolves Location against the page that sent it.
        Endereco = url
    End Sub

    Public Sub Segue()
        Abre(New Uri(New Uri(Endereco), Destino).ToString())
    End Sub

    ''' <summary>Posts the page (to itself or to url) as the control named evento would, with the given name/value pairs.</summary>
    Public Sub Envia(evento As String, ParamArray campos() As String)
        EnviaPara(Endereco, evento, campos)
    End Sub

    Public Sub EnviaPara(url As String, evento As String, ParamArray campos() As String)
        Dim d As New Dictionary(Of String, String)
        ' Gathers view state and the other hidden inputs from the current Html. It only matches
        ' attributes written in the order type, name, id, value. Values are HTML-decoded because
        ' Abre escapes them again.
        For Each m As Match In Regex.Matches(Html, "<input type=""hidden"" name=""([^""]+)"" id=""[^""]*"" value=""([^""]*)""")
            d(m.Groups(1).Value) = WebUtility.HtmlDecode(m.Groups(2).Value)
        Next
        d("__EVENTTARGET") = Nome(evento)
        ' campos alternates id and value, with each id expanded by Nome. An odd count throws on
        ' campos(i + 1). A pair overrides a hidden field of the same name.
        For i = 0 To campos.Length - 1 Step 2 : d(Nome(campos(i))) = campos(i + 1) : Next
        If Parcial Then
            ' A partial post carries "manager|target" in the script manager's field, plus
            ' __ASYNCPOST.
            d(Nome("ScriptManager1")) = Nome("ScriptManager1") & "|" & d("__EVENTTARGET")
            d("__ASYNCPOST") = "true"
        End If
        Abre(url, d)
    End Sub

    ''' <summary>The full name (ctl00$...$id) of a control of the page.</summary>
    Public Function Nome(id As String) As String
        ' Takes the first token of word characters and $ that ends in "$" plus id at a word
        ' boundary. For example, "cabecalho$lnkAlterar" matches
        ' "ctl00$Conteudo$cabecalho$lnkAlterar" but not "...$lnkAlterarX". Without a match the id
        ' is returned as given.
        Dim m = Regex.Match(Html, "(?<![\w$])[\w$]*\$" & Regex.Escape(id) & "\b")
        Return If(m.Success, m.Value, id)
    End Function

    Public Function Texto(id As String) As String
        ' id is not escaped and acts as a pattern. (\w+_)? also covers prefixes with several
        ' underscores, since \w includes "_". The result is the text up to the first "<", and an
        ' empty string when no element matches.
        Return WebUtility.HtmlDecode(Regex.Match(Html, "id=""(\w+_)?" & id & """[^>]*>([^<]*)<").Groups(2).Value)
    End Function

    Public Function Opcoes(id As String) As String()
        ' Singleline lets .*? span lines, and laziness stops at the first </select>. The result is
        ' the options' visible texts, not their values, and an empty array without the list.
        Dim lista = Regex.Match(Html, "<select[^>]*id=""(\w+_)?" & id & """.*?</select>", RegexOptions.Singleline).Value
        Return Regex.Matches(lista, "<option[^>]*>([^<]*)<").Cast(Of Match)().Select(Function(m) m.Groups(1).Value).ToArray()
    End Function
End Class

''' <summary>
''' xUnit builds one Site for all tests of this class and disposes it after the last one. State left
''' in the database or folder is therefore shared.
''' </summary>
Public Class WebTests
    Implements IClassFixture(Of Site)

    Private ReadOnly site As Site

    Public Sub New(s As Site)
        site = s
    End Sub

    ''' <summary>
    ''' Each login gets its own Navegador, so sessions never mix. Success shows as 302 and failure
    ''' as 200 with lblResposta, as the tests assert.
    ''' </summary>
    Private Function Login(usuario As String, senha As String, Optional modo As String = "Nº Folha") As Navegador
        Dim n As New Navegador()
        n.Abre(site.Url & "pgLogin.aspx")
        n.Envia("lnkLogin", "txtUsuario", usuario, "txtSenha", senha, "cboModoLogin", modo)
        Return n
    End Function

    ''' <summary>Opens a page while the special image arquivo stands in the site's Imagens.</summary>
    Private Sub Especial(arquivo As String, abre As Action)
        Dim caminho = Path.Combine(site.Pasta, "web", "Imagens", arquivo)
        File.WriteAllText(caminho, "")
        Try
            abre()
        Finally
            File.Delete(caminho)
        End Try
    End Sub

    <Fact>
    Public Sub Login_TituloCookiesRecusasEEntrada()
        Dim n As New Navegador()
        ' Cookies as a past login would leave them. The page must refill the user and, for
        ' TipoLogin 1, select Nº Identificador.
        n.Cookies.Add(New Uri(site.Url), New Cookie("NomeUsuario", "300"))
        n.Cookies.Add(New Uri(site.Url), New Cookie("TipoLogin", "1"))
        n.Abre(site.Url & "pgLogin.aspx")
        Assert.Contains("Ponto Teste - Login", n.Html)
        Assert.Equal("Ponto Teste", n.Texto("lblTitulo1"))
        Assert.DoesNotContain("lblSlogan", n.Html)
        Assert.Contains("value=""300"" name=""txtUsuario""", n.Html)
        Assert.Contains("selected=""selected"" value=""Nº Identificador""", n.Html)
        Especial("login_fundo_especial.jpg", Sub() n.Abre(site.Url & "pgLogin.aspx"))
        Assert.Matches("id=""fundo""[^>]*login_fundo_especial.jpg", n.Html)

        ' Each case is user, password and expected message. Refusals stay on the page with status
        ' 200.
        For Each c In {({"99", "s1", "Usuário não encontrado"}), ({"40", "s4", "Usuário bloqueado"}), ({"10", "x", "Senha inválida"}),
                       ({"50", "", "Não é possível fazer login com senha em branco"})}
            Dim r = Login(c(0), c(1))
            Assert.Equal(200, r.Status)
            Assert.Equal(c(2), r.Texto("lblResposta"))
        Next

        ' One login by folha and one by identificador, both redirected to the calculations page.
        For Each r In {Login("10", "s1"), Login("200", "s2", "Nº Identificador")}
            Assert.Equal(302, r.Status)
            Assert.Equal("/Paginas/pgCalculos.aspx", r.Destino)
        Next
    End Sub

    <Fact>
    Public Sub Login_SemFormatoDeDataNoRegistro()
        ' The server account's registry holds the key without the short date value.
        Dim casa = Path.Combine(Path.GetTempPath(), "casa-" & Guid.NewGuid().ToString("N"))
        Dim chave = Path.Combine(casa, ".mono", "registry", "CurrentUser", "control panel", "international")
        Directory.CreateDirectory(chave)
        File.WriteAllText(Path.Combine(chave, "values.xml"), "<values>" & vbLf & "</values>" & vbLf)
        Try
            ' Using disposes this second site, stopping its server, before Finally removes the
            ' HOME it runs with.
            Using outro As New Site(casa)
                Dim n As New Navegador()
                n.Abre(outro.Url & "pgLogin.aspx")
                n.Envia("lnkLogin", "txtUsuario", "10", "txtSenha", "s1", "cboModoLogin", "Nº Folha")
                Assert.Equal("/Paginas/pgCalculos.aspx", n.Destino)
            End Using
        Finally
            Directory.Delete(casa, True)
        End Try
    End Sub

    <Fact>
    Public Sub MasterPage_GuardaTituloEMenu()
        Dim n As New Navegador()
        ' Pages under the master redirect anonymous visitors to login, while the error page opens
        ' with status 200.
        n.Abre(site.Url & "pgSobreAviso.aspx")
        Assert.Equal(302, n.Status)
        Assert.EndsWith("/pgLogin.aspx", n.Destino)
        n.Abre(site.Url & "pgErro.aspx?msg=x")
        Assert.Equal(200, n.Status)

        ' Ana changes punches, accepts requests and heads a structure; Carla only accepts; Bruno neither.
        Dim ana = Login("10", "s1"), carla = Login("30", "s3"), bruno = Login("20", "s2")
        ' All three open the same page, so the asserts compare only the master's menu and logo.
        For Each u In {ana, carla, bruno} : u.Abre(site.Url & "pgErro.aspx?msg=x") : Next
        Assert.Contains("Ponto Teste - Módulo Web", ana.Html)
        Assert.Contains("pgFuncionario.aspx", ana.Html)
        Assert.Contains("pgSolicitacoesWeb.aspx", ana.Html)
        Assert.Contains("pgPeriodoEncerrado.aspx", ana.Html)
        Assert.DoesNotContain("pgFuncionario.aspx", carla.Html)
        Assert.Contains("pgSolicitacoesWeb.aspx", carla.Html)
        Assert.DoesNotContain("pgPeriodoEncerrado.aspx", carla.Html)
        Assert.Equal(200, bruno.Status)
        Assert.DoesNotContain("Movimentações", bruno.Html)
        Assert.Matches("id=""ctl00_divLogo""[^>]*master_logo.jpg", bruno.Html)
        Especial("master_logo_especial.jpg", Sub() bruno.Abre(site.Url & "pgErro.aspx?msg=x"))
        Assert.Matches("id=""ctl00_divLogo""[^>]*master_logo_especial.jpg", bruno.Html)

        ' A request without a User-Agent header.
        Using r = CType(WebRequest.Create(site.Url & "pgErro.aspx?msg=x").GetResponse(), HttpWebResponse)
            Assert.Equal(HttpStatusCode.OK, r.StatusCode)
        End Using
    End Sub

    <Fact>
    Public Sub Cabecalho_DadosGerenteEFiltro()
        Dim bruno = Login("20", "s2")
        bruno.Abre(site.Url & "pgSolicitacoesFuncionario.aspx")
        ' Without a manager role the header shows the user's own name, department, function and
        ' PIS.
        Assert.Equal({"Bruno", "Fabrica", "Operador", "222"}, {"lblNomeFuncionario", "lblDeptoFuncionario", "lblFuncaoFuncionario", "lblPisFuncionario"}.Select(AddressOf bruno.Texto))
        Assert.Contains("ImageHandler.ashx?id=2", bruno.Html)

        Dim ana = Login("10", "s1")
        ana.Abre(site.Url & "pgSobreAviso.aspx")
        Assert.Equal({"Ana", "Bruno", "Carla", "Davi", "Eva"}, ana.Opcoes("cboFuncionario"))
        Assert.Equal("Vendas", ana.Texto("lblDeptoFuncionario"))
        ' Picking employee id 3 posts back with the list as event target, and the header switches
        ' to that employee.
        ana.Envia("cboFuncionario", "cboFuncionario", "3")
        Assert.Equal({"Fabrica", "Operador", "333"}, {"lblDeptoFuncionario", "lblFuncaoFuncionario", "lblPisFuncionario"}.Select(AddressOf ana.Texto))

        ana.Envia("cabecalho$lnkAlterar")
        Assert.Equal(302, ana.Status)
        ana.Segue()
        ' Filtrar posts a partial update, as in the browser: the panel sent last is what it shows.
        ana.Parcial = True
        ' The wrong password only shows in the panels of the partial answer. The check looks at
        ' the text after the last "|updatePanel|" marker.
        ana.Envia("lnkFiltrar", "cboEstrutura", "2", "txtSenha", "errada")
        Assert.Contains("A senha está incorreta", ana.Html.Substring(ana.Html.LastIndexOf("|updatePanel|")))
        ana.Parcial = False
        ' The delta answer lacks the page's hidden inputs in the form EnviaPara reads, so the page
        ' is fetched whole before the next full post.
        ana.Abre(ana.Endereco)
        ana.Envia("lnkFiltrar", "cboEstrutura", "2", "txtSenha", "s1")
        Assert.Equal("/Paginas/pgSobreAviso.aspx", ana.Destino)
        ana.Segue()
        ' After filtering by structure 2 the list is expected to hold only folha 10 and folha 20.
        Assert.Equal({"Ana", "Bruno"}, ana.Opcoes("cboFuncionario"))
        Assert.Equal("Filial A", ana.Texto("lblEstruturaAtual"))
    End Sub

    <Fact>
    Public Sub Erro_RegistraMostraESaiPeloLogout()
        Dim n As New Navegador()
        ' An invalid TipoLogin value makes the login page fail. It redirects to the error page,
        ' whose message is also appended to Log-Erros.txt in Pasta.
        n.Cookies.Add(New Uri(site.Url), New Cookie("TipoLogin", "x"))
        n.Abre(site.Url & "pgLogin.aspx")
        Assert.Contains("/pgErro.aspx?msg=", n.Destino)
        n.Segue()
        Dim msg = n.Texto("lblErro")
        Assert.NotEmpty(msg)
        Assert.Contains(msg, File.ReadAllText(Path.Combine(site.Pasta, "Log-Erros.txt")))

        Dim ana = Login("10", "s1")
        ana.Abre(site.Url & "pgErro.aspx?msg=x")
        ' Posts the error page's hidden fields to the logout page with an empty event target.
        ' Afterwards the session no longer opens protected pages.
        ana.EnviaPara(site.Url & "pgLogout.aspx", "", "__PREVIOUSPAGE", "x")
        Assert.EndsWith("/pgLogin.aspx", ana.Destino)
        ana.Abre(site.Url & "pgSobreAviso.aspx")
        Assert.EndsWith("/pgLogin.aspx", ana.Destino)
    End Sub
End Class
