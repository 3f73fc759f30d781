Imports System.IO
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>The employee's request and account pages, as Ana (n_folha 10), who heads the structure of every other employee.</summary>
Public Class SolicitacoesTests
    Implements IClassFixture(Of Site)

    Private ReadOnly site As Site

    ''' <summary>
    ''' No rows are seeded for this class. Each test writes what it needs through Sql.
    ''' </summary>
    Public Sub New(s As Site)
        site = s
    End Sub

    ''' <summary>
    ''' Runs the statements through the sqlite3 tool on psec.dat and returns the output trimmed,
    ''' with row breaks turned into ";". Columns keep sqlite3's default "|" separator, so the rows
    ''' "a|b" and "c|d" come back as "a|b;c|d". An empty command just returns an empty string.
    ''' </summary>
    Private Function Sql(comando As String) As String
        Dim p = Process.Start(New ProcessStartInfo("sqlite3", Path.Combine(site.Pasta, "psec.dat")) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        p.StandardInput.Write(comando)
        p.StandardInput.Close()
        Dim saida = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return saida.Trim().Replace(vbLf, ";")
    End Function

    ''' <summary>Logs Ana in with the given configs (read at login only, then removed) and opens the page.</summary>
    Private Function Abre(pagina As String, Optional configs As String = "") As Navegador
        ' Configs go in before the login that reads them.
        Sql(configs)
        Dim n As New Navegador()
        n.Abre(site.Url & "pgLogin.aspx")
        n.Envia("lnkLogin", "txtUsuario", "10", "txtSenha", "s1", "cboModoLogin", "Nº Folha")
        ' Deleting them right after login keeps them out of later tests on the same shared
        ' database, while this session keeps the values it read.
        Sql("delete from configs where nome in ('ModWeb_BloqNovasJust', 'ModWeb_ObsObrigatoria');")
        n.Abre(site.Url & pagina)
        Return n
    End Function

    ''' <summary>
    ''' Posts the event and returns lblResposta, where each save reports success or refusal.
    ''' </summary>
    Private Shared Function Resposta(n As Navegador, evento As String, ParamArray campos() As String) As String
        n.Envia(evento, campos)
        Return n.Texto("lblResposta")
    End Function

    <Fact>
    Public Sub Justificativas_UmPedidoPorDiaERecusas()
        ' The closing date for employee 1 makes that day and every earlier day unchangeable.
        Sql("insert or replace into justificativas (id, nome) values (1, 'FERIAS'); update funcionarios set web_data_fechamento = '2026-01-05 00:00:00' where id = 1;")
        ' BloqNovasJust limits the justification to existing names, and ObsObrigatoria makes the
        ' observation required. The asserts below trigger one refusal each, in turn.
        Dim n = Abre("pgJustificativas.aspx", "insert into configs values ('ModWeb_BloqNovasJust', 'True'), ('ModWeb_ObsObrigatoria', 'True');")
        Dim salva = Function(ini As String, fim As String, j As String, obs As String) Resposta(n, "lnkSalvar", "txtDataIni", ini, "txtDataFim", fim, "txtJustificativa", j, "txtObservacao", obs)
        Assert.Equal("Preencha a data inicial corretamente", salva("31/02/2026", "07/01/2026", "FERIAS", "x"))
        Assert.Equal("A Data Final não pode ser menor que a Data Inicial.", salva("07/01/2026", "06/01/2026", "FERIAS", "x"))
        ' The start equals the closing date itself, so the boundary day is refused too.
        Assert.Equal("Não é possível alterar batidas de um dia anterior ao período encerrado", salva("05/01/2026", "07/01/2026", "FERIAS", "x"))
        Assert.Equal("Preencha uma justificativa já existente", salva("06/01/2026", "07/01/2026", "NAOHA", "x"))
        Assert.Equal("Preencha a Observação corretamente.", salva("06/01/2026", "07/01/2026", "FERIAS", ""))
        ' No refused save wrote a request.
        Assert.Equal("", Sql("select * from web_acoes where tipo = 0 and funcionario_id = 1;"))

        ' A three-day range writes one tipo 0 request per day. The justification goes in both
        ' entrada1 and saida3, and solicitante_id is the logged-in user, 1.
        Assert.Equal("Solicitação de lançamento de justificativa enviada com êxito", salva("06/01/2026", "08/01/2026", "FERIAS", "viagem"))
        ' This range overlaps the previous one on its last day. Lower-case "ferias" passes the
        ' existing-name check and is stored as typed.
        salva("08/01/2026", "09/01/2026", "ferias", "volta")
        ' The overlapping day appears once, holding the second save ("ferias", "volta"). There is
        ' one pending request per day, and the later save replaces the earlier one.
        Assert.Equal("2026-01-06|FERIAS|FERIAS|viagem|1;2026-01-07|FERIAS|FERIAS|viagem|1;2026-01-08|ferias|ferias|volta|1;2026-01-09|ferias|ferias|volta|1",
                     Sql("select substr(data, 1, 10), entrada1, saida3, obs_tela, solicitante_id from web_acoes where tipo = 0 and funcionario_id = 1 and data_aceite is null order by data;"))
    End Sub

    <Fact>
    Public Sub AbonosParciais_PedidoOuAbonoDoFuncionarioQueAceitaSozinho()
        ' No where clause, so every employee gets this closing date and auto-accept turned off.
        Sql("insert or replace into justificativas (id, nome) values (1, 'FERIAS'); update funcionarios set web_data_fechamento = '2026-01-05 00:00:00', web_auto_aceitar = 0;")
        Dim n = Abre("pgAbonosParciais.aspx")
        Assert.Equal({"Abono Parcial", "Ajuste Parcial Negativo"}, n.Opcoes("cboTipo"))
        ' Any employee id can be posted in cboFuncionario. The end hour is fixed at 10:00 and the
        ' observation is empty.
        Dim salva = Function(func As String, data As String, ini As String, j As String, tipo As String) Resposta(n, "lnkSalvar", "cboFuncionario", func, "txtData", data, "txtHoraIni", ini, "txtHoraFim", "10:00", "txtJustificativa", j, "cboTipo", tipo, "txtObservacao", "")
        Assert.Equal("Preencha a hora inicial corretamente", salva("1", "06/01/2026", "25:00", "FERIAS", "Abono Parcial"))
        ' "1AB" is refused here, although the new name NOVA is accepted below.
        Assert.Equal("Preencha a justificativa corretamente", salva("1", "06/01/2026", "08:00", "1AB", "Abono Parcial"))
        Assert.Equal("Não é possível alterar batidas de um dia anterior ao período encerrado", salva("1", "05/01/2026", "08:00", "FERIAS", "Abono Parcial"))

        Assert.Equal("Solicitação de ajuste parcial enviada com êxito", salva("1", "06/01/2026", "08:00", "FERIAS", "Abono Parcial"))
        salva("3", "07/01/2026", "09:00", "NOVA", "Ajuste Parcial Negativo")
        ' Whether it is accepted at once is the setting of the user who posts it.
        Sql("update funcionarios set web_auto_aceitar = 1 where id = 1;")
        ' Employee 2's own flag is still 0. The user who posts, employee 1, now has it on, so the
        ' adjustment is applied instead of requested.
        Assert.Equal("Ajuste parcial incluído com êxito", salva("2", "08/01/2026", "09:30", "FERIAS", "Ajuste Parcial Negativo"))
        ' Only the first two saves are requests. tipo 1 is Abono Parcial and 2 is Ajuste Parcial
        ' Negativo, with the justification text in ajuste.
        Assert.Equal("1|1|08:00|10:00|FERIAS|1;3|2|09:00|10:00|NOVA|1",
                     Sql("select funcionario_id, tipo, entrada1, saida1, ajuste, solicitante_id from web_acoes where tipo in (1, 2) and data < '2026-02-01' order by id;"))
        ' The auto-accepted negative adjustment is stored with justificativa_id 1 and tipo 1. That
        ' is a different numbering from web_acoes, where the same choice is 2.
        Assert.Equal("2|2026-01-08|09:30|10:00|1|1", Sql("select funcionario_id, substr(data, 1, 10), hora_inicio, hora_fim, justificativa_id, tipo from abonos_parciais;"))
    End Sub

    <Fact>
    Public Sub AbonosParciais_AceiteAutomaticoSemAJustificativaNaoGrava()
        ' Without new justifications, "ferias" passes the check but names none.
        Sql("insert or replace into justificativas (id, nome) values (1, 'FERIAS'); update funcionarios set web_data_fechamento = null, web_auto_aceitar = 1 where id = 1;")
        ' Auto-accept is on, new names are blocked, and no closing date applies.
        Dim n = Abre("pgAbonosParciais.aspx", "insert into configs values ('ModWeb_BloqNovasJust', 'True');")
        Assert.Equal("Justificativa não encontrada.", Resposta(n, "lnkSalvar", "cboFuncionario", "2", "txtData", "09/01/2026", "txtHoraIni", "08:00", "txtHoraFim", "10:00", "txtJustificativa", "ferias", "cboTipo", "Abono Parcial", "txtObservacao", ""))
        ' Restored before the HTML asserts, so a failure below does not leave auto-accept on for
        ' later tests.
        Sql("update funcionarios set web_auto_aceitar = 0 where id = 1;")
        Assert.Matches("lblResposta""[^>]*color:Red", n.Html)
        ' The refusal is shown in red and the typed justification stays in the box.
        Assert.Contains("value=""ferias"" ", n.Html)
        ' The failed auto-acceptance wrote nothing for that day.
        Assert.Equal("", Sql("select * from abonos_parciais where data like '2026-01-09%';"))
    End Sub

    <Fact>
    Public Sub SemPermissao_SalvarPostadoNaoGrava()
        ' Bruno may neither change punches nor close periods: a save posted on Ana's form is refused.
        Sql("update funcionarios set web_data_fechamento = null;")
        Dim bruno As New Navegador()
        bruno.Abre(site.Url & "pgLogin.aspx")
        bruno.Envia("lnkLogin", "txtUsuario", "20", "txtSenha", "s2", "cboModoLogin", "Nº Folha")
        ' For each page, the manager loads it and the employee's navigator takes over that HTML
        ' and address. The employee then posts a form they could not load themselves.
        For Each c In {({"pgJustificativas.aspx", "txtDataIni", "02/02/2026", "txtDataFim", "02/02/2026", "txtJustificativa", "FOLGA", "txtObservacao", "x"}),
                       ({"pgPeriodoEncerrado.aspx", "txtData", "31/01/2026"})}
            Dim ana = Abre(c(0))
            bruno.Html = ana.Html
            bruno.Endereco = ana.Endereco
            bruno.Envia("lnkSalvar", c.Skip(1).ToArray())
            ' The refusal is a redirect, not a message.
            Assert.Equal(302, bruno.Status)
        Next
        ' No request exists for the posted day, and no employee has a closing date.
        Assert.Equal("0;0", Sql("select count(*) from web_acoes where data like '2026-02-02%'; select count(web_data_fechamento) from funcionarios;"))
    End Sub

    <Fact>
    Public Sub SobreAviso_ListaEPedeInclusaoAlteracaoEExclusao()
        ' The closing date falls between employee 1's two on-call rows. The third row belongs to
        ' employee 2 and must not be listed.
        Sql("update funcionarios set web_data_fechamento = '2026-02-05 00:00:00' where id = 1; insert into sobre_aviso (id, funcionario_id, data, inicio, fim) values (1, 1, '2026-02-10 00:00:00', '18:00', '22:00'), (2, 1, '2026-02-03 00:00:00', '19:00', '23:00'), (3, 2, '2026-02-11 00:00:00', '18:00', '20:00');")
        Dim n = Abre("pgSobreAviso.aspx")
        n.Envia("lnkAtualizar", "txtDataIni", "01/02/2026", "txtDataFim", "28/02/2026")
        ' Only employee 1's rows are listed, earliest first. Grid row ctl02 is therefore the
        ' closed day and ctl03 the open one.
        Assert.Equal({"03/02/2026", "10/02/2026"}, Regex.Matches(n.Html, "lnkData_\d+""[^>]*>([^<]*)<").Cast(Of Match)().Select(Function(m) m.Groups(1).Value))

        n.Envia("lnkIncluir")
        Dim conclui = Function(data As String, ini As String) Resposta(n, "lnkConcluir", "txtData", data, "txtInicio", ini, "txtFim", "21:00", "txtObs", "plantão")
        Assert.Equal("Não é possível fazer solicitações em um dia anterior ao período encerrado", conclui("04/02/2026", "18:00"))
        ' A new entry is stored as tipo 3 with no referencia_id.
        Assert.Equal("Solicitação enviada com êxito", conclui("12/02/2026", "18:00"))
        ' After a successful request the entry panel is hidden again.
        Assert.Matches("divDados""[^>]*display:none", n.Html)
        Assert.Equal("Não é possível alterar dados anteriores a data de fechamento", Resposta(n, "grvGrade$ctl02$lnkData"))
        ' Choosing the open row loads it into the form, so the next Concluir becomes an alteration
        ' (tipo 4) that references row id 1.
        n.Envia("grvGrade$ctl03$lnkData")
        Assert.Contains("value=""10/02/2026""", n.Html)
        conclui("10/02/2026", "17:00")
        Assert.Equal("3||2026-02-12|18:00;4|1|2026-02-10|17:00", Sql("select tipo, referencia_id, substr(data, 1, 10), entrada1 from web_acoes where tipo >= 3 order by id;"))

        Assert.Equal("Não é possível excluir horas sobre aviso anteriores ao período encerrado", Resposta(n, "lnkExcluir", "grvGrade$ctl02$chkMarcado", "on"))
        ' The exclusion is stored as tipo 5 with the referenced row and no entrada1.
        Assert.Equal("Solicitação de exclusão enviada com êxito", Resposta(n, "lnkExcluir", "grvGrade$ctl03$chkMarcado", "on"))
        Assert.Equal("3||2026-02-12|18:00;5|1|2026-02-10|", Sql("select tipo, referencia_id, substr(data, 1, 10), entrada1 from web_acoes where tipo >= 3 order by id;"))
    End Sub

    <Fact>
    Public Sub SolicitacoesFuncionario_PorEstadoEPeriodoComCores()
        ' Fourteen days, each with a stored 08:00 and a pending request. Only day 14 asks for a
        ' different time, 07:30.
        Dim sqls As New List(Of String)
        For d = 1 To 14
            sqls.Add(String.Format("insert into batidas (funcionario_id, data, entrada1) values (1, '2026-03-{0:00} 00:00:00', '08:00'); insert into web_acoes (funcionario_id, data, tipo, entrada1, solicitante_id, data_solicitacao) values (1, '2026-03-{0:00} 00:00:00', 0, '{1}', 1, '2026-03-25 00:00:00');", d, If(d = 14, "07:30", "08:00")))
        Next
        ' Adds one accepted request of employee 1 and one pending request of employee 2.
        Sql(String.Join("", sqls) & "insert into web_acoes (funcionario_id, data, tipo, ajuste, solicitante_id, data_solicitacao, data_aceite) values (1, '2026-03-20 00:00:00', 1, 'FOLGA', 1, '2026-03-20 00:00:00', '2026-03-21 00:00:00'), (2, '2026-03-20 00:00:00', 1, 'OUTRO', 2, '2026-03-20 00:00:00', null);")
        Dim n = Abre("pgSolicitacoesFuncionario.aspx")
        Assert.Equal({"Todas", "Pendentes", "Aceitas/Descartadas"}, n.Opcoes("cboESTADO"))
        n.Envia("lnkAtualizar", "txtPeriodoIni", "01/03/2026", "txtPeriodoFim", "31/03/2026", "cboESTADO", "Aceitas/Descartadas")
        Assert.Contains("<td>Ajuste</td><td>Abono 2</td>", n.Html)
        Assert.DoesNotContain("Entrada 4", n.Html)
        ' The accepted FOLGA adjustment is shown in blue.
        Assert.Matches("style=""color:Blue;"">FOLGA<", n.Html)
        ' OUTRO is pending and belongs to employee 2, and it is absent.
        Assert.DoesNotContain("OUTRO", n.Html)

        n.Envia("lnkAtualizar", "cboESTADO", "Pendentes")
        ' With fourteen pending requests, the first page has 13 rows. None of them changes a
        ' punch, so nothing in the grid is tinted.
        Assert.Equal(13, Regex.Matches(n.Html, "lblData_").Count)
        Assert.DoesNotContain("background-color", n.Html.Substring(n.Html.IndexOf("grvGrade")))
        ' Page 2 holds day 14, whose requested 07:30 differs from the stored 08:00, so that cell
        ' is tinted.
        n.EnviaPara(n.Endereco, "grvGrade", "__EVENTARGUMENT", "Page$2")
        Assert.Matches("background-color:#FFEEEE;[^>]*>\s*<span[^>]*>07:30<", n.Html)
    End Sub

    <Fact>
    Public Sub PeriodoEncerrado_DoFuncionarioOuDeTodosSemRecuar()
        ' Every closing date is cleared except employee 2's, which is later than the date tried
        ' with chkTODOS.
        Sql("update funcionarios set web_data_fechamento = null; update funcionarios set web_data_fechamento = '2026-04-01 00:00:00' where id = 2;")
        Dim n = Abre("pgPeriodoEncerrado.aspx")
        Assert.Contains("chkTODOS", n.Html)
        ' Without chkTODOS, only the user's own closing date is set.
        Assert.Equal("Dados salvos com êxito.", Resposta(n, "lnkSalvar", "txtData", "31/01/2026"))
        ' The message names the employee whose later date is kept. As the query below shows, every
        ' other employee is still moved to the new date.
        Assert.Equal("Bruno possui período encerrado maior que o informado", Resposta(n, "lnkSalvar", "txtData", "20/03/2026", "chkTODOS", "on"))
        Assert.Equal("1|2026-03-20;2|2026-04-01;3|2026-03-20;4|2026-03-20;5|2026-03-20", Sql("select id, substr(web_data_fechamento, 1, 10) from funcionarios order by id;"))
    End Sub

    <Fact>
    Public Sub Senha_TrocaAPropriaComRecusas()
        Dim n = Abre("pgSenha.aspx")
        Dim troca = Function(antiga As String, nova As String, conf As String) Resposta(n, "lnkSalvar", "txtSenhaAntiga", antiga, "txtNovaSenha", nova, "txtConfirmarSenha", conf)
        Assert.Equal("A senha antiga está incorreta", troca("x", "n1", "n1"))
        Assert.Equal("As senhas não conferem", troca("s1", "n1", "n2"))
        ' A password of one space counts as empty.
        Assert.Equal("A nova senha não pode ser vazia", troca("s1", " ", " "))
        Assert.Equal("Senha alterada com êxito", troca("s1", "n1", "n1"))
        ' Reads the new password and restores s1 in one call, so later logins still work.
        Assert.Equal("n1", Sql("select web_senha from funcionarios where id = 1; update funcionarios set web_senha = 's1' where id = 1;"))
    End Sub
End Class
