Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>pgSolicitacoesWeb with pgFonteDadosEditar: a manager lists, accepts, discards and marks requests as seen.</summary>
Public Class SolicitacoesWebTests
    Implements IClassFixture(Of Site)

    ' Ana heads unit 01 (Bruno, Carla, Davi, Eva); Zeca is in unit 02. Gil answers for 01.02 and only marks as seen.
    ' Eva's 13 requests that change nothing fill Ana's list to a second page (13 a page).
    Private Const Dados As String = "
update configs set valor = 'SELTEVIO_FMM' where nome = 'config_especial';
delete from centro_custos;
insert or replace into estruturas values (9, '02', 'Outra', null);
insert or replace into estruturas_responsaveis values (1, 3, 8);
insert or replace into funcionarios (id, nome, n_folha, estrutura_id, web_senha, web_solicitacoes, web_somente_visto) values (8, 'Gil', '80', 1, 's8', 1, 1), (9, 'Zeca', '90', 9, 's9', 0, 0);
insert or replace into batidas (id, funcionario_id, data, entrada1) values (301, 3, '2026-05-05 00:00:00', '08:00');
insert or replace into web_acoes (id, funcionario_id, data, tipo, entrada1, saida1, obs_tela, data_solicitacao, solicitante_id) values
 (101, 2, '2026-05-04 00:00:00', 0, 'ATEST', null, 'pedido-bruno', '2026-05-06 10:00:00', 2),
 (102, 9, '2026-05-04 00:00:00', 0, '08:00', null, 'pedido-zeca', '2026-05-06 10:00:00', 9),
 (103, 3, '2026-05-05 00:00:00', 0, '08:00', '12:00', 'pedido-carla', '2026-05-06 10:00:00', 3),
 (104, 4, '2026-05-05 00:00:00', 0, '08:00', '12:00', 'pedido-davi', '2026-05-06 10:00:00', 4),
 (105, 5, '2026-05-05 00:00:00', 3, '20:00', '23:00', 'pedido-eva', '2026-05-06 10:00:00', 5);
insert or replace into web_acoes (id, funcionario_id, data, tipo, obs_tela, data_solicitacao) select 200 + n, 5, '2026-06-' || printf('%02d', n) || ' 00:00:00', 0, 'eva-' || n, '2026-06-30 10:00:00'
 from (with recursive c(n) as (select 1 union all select n + 1 from c where n < 13) select n from c);"

    Private ReadOnly site As Site

    ' Each test starts from these rows (xunit makes one instance per test).
    Public Sub New(s As Site)
        site = s
        ' The database is shared by the class fixture. The config update and the delete undo what
        ' the equipment test adds, and insert or replace reopens requests that an earlier test
        ' accepted.
        Sql(Dados)
    End Sub

    ''' <summary>
    ''' Unlike the other classes' helper, line breaks are kept. Every query here returns a single
    ''' row.
    ''' </summary>
    Private Function Sql(comando As String) As String
        Dim p = Process.Start(New ProcessStartInfo("sqlite3", Path.Combine(site.Pasta, "psec.dat")) With {.UseShellExecute = False, .RedirectStandardInput = True, .RedirectStandardOutput = True})
        p.StandardInput.Write(comando)
        p.StandardInput.Close()
        Dim saida = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return saida.Trim()
    End Function

    ''' <summary>
    ''' Does not follow the login response. It opens the requests page directly, so Status reflects
    ''' that page.
    ''' </summary>
    Private Function Solicitacoes(folha As String, senha As String) As Navegador
        Dim n As New Navegador()
        n.Abre(site.Url & "pgLogin.aspx")
        n.Envia("lnkLogin", "txtUsuario", folha, "txtSenha", senha, "cboModoLogin", "Nº Folha")
        n.Abre(site.Url & "pgSolicitacoesWeb.aspx")
        Return n
    End Function

    ''' <summary>The name of a control in the grid row of the request id.</summary>
    Private Shared Function Linha(n As Navegador, id As Integer, controle As String) As String
        ' Finds the hidden hidID holding the request id and keeps its name up to the last "$",
        ' which is the row's prefix. For example, "grvGrade$ctl03$" gives
        ' "grvGrade$ctl03$chkMarcado". If the id is not on the current page, only the bare control
        ' name is returned.
        Return Regex.Match(n.Html, "name=""([^""]*\$)hidID"" value=""" & id & """").Groups(1).Value & controle
    End Function

    <Fact>
    Public Sub Lista_PendentesDasEstruturasDoGerente()
        Dim ana = Solicitacoes("10", "s1")
        Assert.Equal(200, ana.Status)
        Assert.Contains("pedido-bruno", ana.Html)
        Assert.Contains("pedido-carla", ana.Html)
        ' The request of the employee in unit 02 is not listed.
        Assert.DoesNotContain("pedido-zeca", ana.Html)
    End Sub

    <Fact>
    Public Sub Lista_SegundaPaginaColoreSuasProprias()
        Dim ana = Solicitacoes("10", "s1")
        ' The first page has a tinted row. The second page holds only the employee's requests
        ' without punch values, and none of them is tinted.
        Assert.Contains("background-color:#FFEEEE", ana.Html)
        ana.Envia("grvGrade", "__EVENTARGUMENT", "Page$2")
        Assert.Contains("eva-13", ana.Html)
        Assert.DoesNotContain("background-color:#FFEEEE", ana.Html)
    End Sub

    <Fact>
    Public Sub SemPermissao_NadaCarregadoNemGravado()
        Sql("update funcionarios set web_solicitacoes = 0 where id = 8;")
        Dim gil = Solicitacoes("80", "s8")
        ' Login works, but the requests page redirects, so no rows are loaded.
        Assert.Equal(302, gil.Status)
        Assert.DoesNotContain("pedido-eva", gil.Html)
        ' Because no row was loaded, Linha returns the bare "chkVisto". The post is redirected and
        ' the flag stays 0.
        gil.Envia("lnkAceitar", Linha(gil, 105, "chkVisto"), "on")
        Assert.Equal(302, gil.Status)
        Assert.Equal("0", Sql("select visto from web_acoes where id = 105;"))
    End Sub

    <Fact>
    Public Sub Imprimir_SemPendentesDeBatidas()
        ' Only Eva's on-call request is pending, so no bind stored the punch colours.
        Sql("update web_acoes set data_aceite = '2026-05-10 00:00:00' where tipo = 0;")
        Dim ana = Solicitacoes("10", "s1")
        ana.Envia("lnkImprimir")
        Assert.Contains("window.open('pgRelatorio.aspx?tipo=web')", ana.Html)
        ana.Abre(site.Url & "pgRelatorio.aspx?tipo=web")
        Assert.Contains("pedido-eva", ana.Html)
    End Sub

    <Fact>
    Public Sub Aceitar_GravaBatidasEDataAceite()
        Dim ana = Solicitacoes("10", "s1")
        ' Request 101 puts ATEST on a day with no stored row. Accepting it creates that batidas
        ' row.
        ana.Envia("lnkAceitar", Linha(ana, 101, "chkMarcado"), "on")
        Assert.Equal(200, ana.Status)
        Assert.DoesNotContain("pedido-bruno", ana.Html)
        Assert.Equal("ATEST", Sql("select entrada1 from batidas where funcionario_id = 2 and data = '2026-05-04 00:00:00';"))
        Assert.Equal("1", Sql("select count(*) from web_acoes where id = 101 and data_aceite is not null;"))
    End Sub

    <Fact>
    Public Sub Aceitar_BatidaIncluidaPedeMotivoERetoma()
        Dim ana = Solicitacoes("10", "s1")
        ' Request 103 adds 12:00 to a day that stores only 08:00. Acceptance first redirects for a
        ' motive and leaves the request open.
        ana.Envia("lnkAceitar", Linha(ana, 103, "chkMarcado"), "on")
        Assert.EndsWith("pgFonteDadosEditar.aspx?tipo=i", ana.Destino)
        ana.Segue()
        ' The label names the employee, the day and the punch being added.
        Assert.Equal("Carla - 05/05/2026 - 12:00", ana.Texto("lblRegistro"))
        Assert.Equal("1", Sql("select count(*) from web_acoes where id = 103 and data_aceite is null;"))
        ana.Envia("lnkOk", "txtMotivo", "esqueceu")
        ' The motive resumes the acceptance, which asks for the equipment: without the option, equipment 0.
        Assert.EndsWith("pgSolicitacoesWeb.aspx?acao=motivo", ana.Destino)
        ana.Segue()
        Assert.EndsWith("pgSolicitacoesWeb.aspx?acao=equipamento", ana.Destino)
        ana.Segue()
        Assert.Equal(200, ana.Status)
        Assert.DoesNotContain("pedido-carla", ana.Html)
        Assert.Equal("08:00|12:00", Sql("select entrada1, saida1 from batidas where funcionario_id = 3;"))
        ' The added punch is recorded with equipment 0, tipo 1 and the motive typed earlier.
        Assert.Equal("12:00|0|1|esqueceu", Sql("select hora, equipamento_id, tipo, motivo from fonte_dados where funcionario_id = 3;"))
        Assert.Equal("1", Sql("select count(*) from web_acoes where id = 103 and data_aceite is not null;"))
    End Sub

    <Fact>
    Public Sub Aceitar_BatidaIncluidaEscolheEquipamento()
        ' With SELTEVIO_PR and cost centres the acceptance asks for the equipment in pgSelEquipamento.
        Sql("update configs set valor = 'SELTEVIO_FMM SELTEVIO_PR' where nome = 'config_especial';
insert into centro_custos values (1, 'Geral');
insert or replace into equipamentos (id, codigo, descricao) values (1, '1', 'Relógio Portaria'), (2, '001', 'Relógio Fábrica');
insert or replace into web_acoes (id, funcionario_id, data, tipo, entrada1, obs_tela, data_solicitacao, solicitante_id) values
 (106, 2, '2026-05-07 00:00:00', 0, '09:00', 'pedido-equip', '2026-05-08 10:00:00', 2);")
        Dim ana = Solicitacoes("10", "s1")
        ana.Envia("lnkAceitar", Linha(ana, 106, "chkMarcado"), "on")
        ana.Segue()
        ana.Envia("lnkOk", "txtMotivo", "relogio")
        ana.Segue()
        Assert.EndsWith("pgSelEquipamento.aspx", ana.Destino)
        ana.Segue()
        Assert.Equal({"001 - Relógio Fábrica", "1 - Relógio Portaria"}, ana.Opcoes("cboEQUIP").Select(AddressOf WebUtility.HtmlDecode))
        ' The posted value 2 is the equipment id, which the last query reads back from
        ' fonte_dados.
        ana.Envia("lnkOk", "cboEQUIP", "2")
        Assert.EndsWith("pgSolicitacoesWeb.aspx?acao=equipamento", ana.Destino)
        ana.Segue()
        Assert.DoesNotContain("pedido-equip", ana.Html)
        Assert.Equal("09:00", Sql("select entrada1 from batidas where funcionario_id = 2 and data = '2026-05-07 00:00:00';"))
        Assert.Equal("2|relogio", Sql("select equipamento_id, motivo from fonte_dados where funcionario_id = 2 and hora = '09:00';"))
    End Sub

    <Fact>
    Public Sub Descartar_FechaSemAplicar()
        Dim ana = Solicitacoes("10", "s1")
        ana.Envia("lnkDescartar")
        ' With nothing ticked, the discard is refused with a message.
        Assert.Equal("Selecione alguma linha para esta ação", ana.Texto("lblResposta"))
        ana.Envia("lnkDescartar", Linha(ana, 104, "chkMarcado"), "on")
        Assert.DoesNotContain("pedido-davi", ana.Html)
        ' Request 104 is closed, and employee 4 still has no batidas row.
        Assert.Equal("1|0", Sql("select count(*), (select count(*) from batidas where funcionario_id = 4) from web_acoes where id = 104 and data_aceite is not null;"))
    End Sub

    <Fact>
    Public Sub SomenteVisto_SalvarMarcaVisto()
        Dim gil = Solicitacoes("80", "s8")
        ' For a user who may only mark requests as seen, the accept button reads Salvar.
        Assert.Equal("Salvar", gil.Texto("lnkAceitar"))
        gil.Envia("lnkAceitar", Linha(gil, 105, "chkVisto"), "on")
        Assert.Equal("Alterações salvas com êxito", gil.Texto("lblResposta"))
        ' Visto is set, and data_aceite stays null, so the request remains pending.
        Assert.Equal("1|", Sql("select visto, data_aceite from web_acoes where id = 105;"))
    End Sub
End Class
