Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>pgAlterarBatidas and the justification picker, on the site of the web tests (Ana: id 1, Nº Folha 10).</summary>
Public Class AlterarBatidasTests
    Implements IClassFixture(Of Site)

    ''' <summary>
    ''' Shared by every test of the class, so the database changes below accumulate across tests.
    ''' </summary>
    Private ReadOnly site As Site

    Public Sub New(s As Site)
        site = s
        ' The constructor runs before each test. "insert or replace" keeps the seeded punch day,
        ' which is after the closing date, and the two justifications identical each time. The
        ' second justification is blocked for the web.
        Sql("update funcionarios set web_data_fechamento = '2030-03-01 00:00:00' where id = 1;
insert or replace into batidas (id, funcionario_id, data, entrada1, saida1, entrada2, saida2) values (1, 1, '2030-03-10 00:00:00', '08:00', '12:00', '13:00', '17:00');
insert or replace into justificativas (id, nome, BloquearModWeb) values (1, 'FERIAS', 0), (2, 'SECRETO', 1);")
    End Sub

    ''' <summary>
    ''' Pipes the text to the sqlite3 tool and returns its output. In sqlite3's default mode columns
    ''' are separated by "|", which the expected strings below rely on.
    ''' </summary>
    Private Function Sql(texto As String) As String
        Dim p = Process.Start(New ProcessStartInfo("sqlite3", Path.Combine(site.Pasta, "psec.dat")) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        p.StandardInput.Write(texto)
        p.StandardInput.Close()
        Dim saida = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return saida.Trim()
    End Function

    ''' <summary>
    ''' A new browser per call, logged in by "Nº Folha" before the page opens.
    ''' </summary>
    Private Function Pagina() As Navegador
        Dim n As New Navegador()
        n.Abre(site.Url & "pgLogin.aspx")
        n.Envia("lnkLogin", "txtUsuario", "10", "txtSenha", "s1", "cboModoLogin", "Nº Folha")
        n.Abre(site.Url & "pgAlterarBatidas.aspx")
        Return n
    End Function

    Private Shared Function Valor(n As Navegador, id As String) As String
        ' Finds an input whose value attribute comes before an id ending in "_" plus the given id.
        ' When nothing matches, the group is empty and "" is returned.
        Return Regex.Match(n.Html, "<input[^>]*value=""([^""]*)""[^>]*id=""\w+_" & id & """").Groups(1).Value
    End Function

    <Fact>
    Public Sub AlterarBatidas_CarregaDiaESalvaSolicitacaoPendente()
        Dim n = Pagina()
        n.Envia("lnkAtualizar", "txtData", "10/03/2030")
        ' The five boxes show the seeded punches, and the third entry is empty.
        Assert.Equal({"08:00", "12:00", "13:00", "17:00", ""}, {"txtEntrada1", "txtSaida1", "txtEntrada2", "txtSaida2", "txtEntrada3"}.Select(Function(id) Valor(n, id)))

        ' The first entry is typed as "8:10" and a justification name goes in the third pair.
        n.Envia("lnkSalvar", "txtData", "10/03/2030", "txtEntrada1", "8:10", "txtSaida1", "12:00", "txtEntrada2", "13:00", "txtSaida2", "17:00",
                "txtEntrada3", "FERIAS", "txtSaida3", "FERIAS", "txtObservacao", "esqueci")
        Assert.Equal("Solicitação de alteração de batidas enviada com êxito", n.Texto("lblResposta"))
        ' The request is stored with tipo 0, the time normalized to "08:10", solicitante 1, and
        ' data_aceite null, which sqlite3 prints as 1: still pending.
        Assert.Equal("0|08:10|FERIAS|esqueci|1|1", Sql("select tipo, entrada1, saida3, obs_tela, solicitante_id, data_aceite is null from web_acoes where funcionario_id = 1 and data = '2030-03-10 00:00:00';"))

        ' The pending request is what the day shows from then on.
        n.Envia("lnkAtualizar", "txtData", "10/03/2030")
        Assert.Equal({"08:10", "FERIAS"}, {"txtEntrada1", "txtSaida3"}.Select(Function(id) Valor(n, id)))
    End Sub

    <Fact>
    Public Sub AlterarBatidas_RecusaDiaEncerradoEBloqueio()
        Dim n = Pagina()
        ' The closing date itself is refused, not only days before it.
        n.Envia("lnkSalvar", "txtData", "01/03/2030", "txtEntrada1", "08:00")
        Assert.Equal("Não é possível alterar batidas de um dia anterior ao período encerrado", n.Texto("lblResposta"))
        ' The page also flags the block in the hidden field hidBloq.
        Assert.Contains("value=""True""", Regex.Match(n.Html, "<input[^>]*hidBloq[^>]*>").Value)

        Sql("insert into configs values ('ModWeb_BloqEditMarcacoes', 'True');")
        Try
            n = Pagina()
            n.Envia("lnkSalvar", "txtData", "11/03/2030", "txtEntrada1", "08:00")
            Assert.Equal("A alteração de batidas está bloqueada", n.Texto("lblResposta"))
        Finally
            ' Removed even on failure, so the other tests can still save.
            Sql("delete from configs where nome = 'ModWeb_BloqEditMarcacoes';")
        End Try
        ' Neither refused save left a request row.
        Assert.Equal("0", Sql("select count(*) from web_acoes where data in ('2030-03-01 00:00:00', '2030-03-11 00:00:00');"))
    End Sub

    <Fact>
    Public Sub SelecionarJustificativa_ListaSoAsLiberadasParaAWeb()
        Dim n = Pagina()
        n.Abre(site.Url & "pgSelecionarJustificativa.aspx")
        ' Only justifications with BloquearModWeb = 0 are listed.
        Assert.Contains("FERIAS", n.Opcoes("lstJustificativas"))
        Assert.DoesNotContain("SECRETO", n.Opcoes("lstJustificativas"))
        ' The picker hands the chosen name back to the page that opened it.
        Assert.Contains("window.opener.retornaJustificativa(nome)", n.Html)
    End Sub
End Class
