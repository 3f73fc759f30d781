Imports System.IO
Imports System.Net
Imports System.Text.RegularExpressions
Imports Xunit

''' <summary>pgCalculos (grid, period, columns, observations, print) and pgRelatorio, on the site of Web.Tests.</summary>
Public Class CalculosTests
    Implements IClassFixture(Of Site)

    ' Bruno (id 2): two days with punches around a day without, an observation, a justification in a punch cell.
    Private Const Dados As String = "
insert or replace into batidas (id, funcionario_id, data, entrada1, saida1, entrada2, saida2) values
 (1, 2, '2026-03-02 00:00:00', '08:00', '12:00', '13:00', '17:30'), (2, 2, '2026-03-04 00:00:00', '22:00', '02:00', 'FERIAS', '');
insert or replace into justificativas (id, nome) values (1, 'FERIAS'), (2, 'ATESTADO');
insert or replace into web_acoes (id, funcionario_id, data, tipo, entrada1, saida1, obs_tela, data_solicitacao, solicitante_id) values
 (1, 2, '2026-03-03 00:00:00', 0, '08:00', '12:00', 'Esqueci o crachá', '2026-03-05 10:00:00', 2);"

    ''' <summary>
    ''' Field/value pairs, the shape Envia takes after the event name. The range spans the three
    ''' seeded days, so the grid has one row per day, including the middle day that has no punches.
    ''' </summary>
    Private Shared ReadOnly Periodo() As String = {"txtPeriodoIni", "02/03/2026", "txtPeriodoFim", "04/03/2026"}
    Private ReadOnly site As Site

    Public Sub New(s As Site)
        site = s
        ' Feeds Dados to the sqlite3 tool on psec.dat in the site's folder. The fixed ids with
        ' insert or replace let each new test instance rerun it against the shared Site fixture
        ' without duplicate-key failures. WaitForExit makes the rows exist before any page is
        ' requested.
        Dim p = Process.Start(New ProcessStartInfo("sqlite3", Path.Combine(site.Pasta, "psec.dat")) With {.UseShellExecute = False, .RedirectStandardInput = True})
        p.StandardInput.Write(Dados)
        p.StandardInput.Close()
        p.WaitForExit()
    End Sub

    ''' <summary>
    ''' Logs in by payroll number ("Nº Folha" mode) and follows the login response with Segue. The
    ''' navigator returned is on the page reached after login, which the first test checks is the
    ''' calculations page.
    ''' </summary>
    Private Function Entra(folha As String, senha As String) As Navegador
        Dim n As New Navegador()
        n.Abre(site.Url & "pgLogin.aspx")
        n.Envia("lnkLogin", "txtUsuario", folha, "txtSenha", senha, "cboModoLogin", "Nº Folha")
        n.Segue()
        Return n
    End Function

    ''' <summary>
    ''' Takes the table whose id ends in dgvGrade, whatever container prefix it has, and turns each
    ''' tr into its decoded, trimmed td texts. Row 0 is the header row. When the table is absent the
    ''' match is empty and the result is an empty array, which Assert.Empty relies on for refused
    ''' periods.
    ''' </summary>
    Private Shared Function Grade(n As Navegador) As String()()
        Dim tabela = Regex.Match(n.Html, "id=""\w*dgvGrade"">(.*?)</table>", RegexOptions.Singleline).Groups(1).Value
        Return Regex.Matches(tabela, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).Cast(Of Match)().Select(
            Function(l) Regex.Matches(l.Groups(1).Value, "<td>(.*?)</td>").Cast(Of Match)().Select(Function(c) WebUtility.HtmlDecode(c.Groups(1).Value).Trim()).ToArray()).ToArray()
    End Function

    ''' <summary>
    ''' Prepends the period, so extra fields are always posted with a valid range. For example,
    ''' Com("cboFuncionario", "2") gives six strings: four for the period, then the pair.
    ''' </summary>
    Private Shared Function Com(ParamArray campos() As String) As String()
        Return Periodo.Concat(campos).ToArray()
    End Function

    <Fact>
    Public Sub Grade_UmaLinhaPorDiaComHorasTrabalhadas()
        Dim bruno = Entra("20", "s2")
        Assert.Equal("Cálculos", bruno.Texto("lblTitulo"))
        bruno.Envia("lnkAtualizar", Periodo)
        Dim g = Grade(bruno)
        Assert.Equal({"Data", "Entrada 1", "Saída 1", "Entrada 2", "Saída 2", "Entrada 3", "Saída 3", "Trabalhadas"}, g(0))
        ' 08:00–12:00 is 4:00 and 13:00–17:30 is 4:30, so the day totals 08:30.
        Assert.Equal({"02/03/2026", "08:00", "12:00", "13:00", "17:30", "", "", "08:30"}, g(1))
        Assert.Equal({"03/03/2026", "", "", "", "", "", "", ""}, g(2))
        ' The pair 22:00→02:00 crosses midnight and counts as 4:00. The justification name FERIAS
        ' in Entrada 2 is shown as text and adds no hours, so the total is 04:00.
        Assert.Equal({"04/03/2026", "22:00", "02:00", "FERIAS", "", "", "", "04:00"}, g(3))

        ' Ana heads Bruno's unit: choosing him in the header shows his grid.
        Dim ana = Entra("10", "s1")
        ana.Envia("lnkAtualizar", Periodo)
        ' Column 7 is Trabalhadas. Before anyone is chosen, the manager's first row shows no
        ' worked hours.
        Assert.Equal("", Grade(ana)(1)(7))
        ' Posting cboFuncionario as the event with value 2 re-renders the same period with
        ' employee 2's punches.
        ana.Envia("cboFuncionario", Com("cboFuncionario", "2"))
        Assert.Equal("08:30", Grade(ana)(1)(7))
    End Sub

    <Fact>
    Public Sub Periodo_InvalidoOuInvertidoERecusado()
        Dim bruno = Entra("20", "s2")
        ' Each case holds a start, an end and the expected message: an impossible day, an empty
        ' end, and a start after the end.
        For Each c In {({"31/02/2026", "04/03/2026", "Preencha a data inicial corretamente"}),
                       ({"02/03/2026", "", "Preencha a data final corretamente"}),
                       ({"04/03/2026", "02/03/2026", "A data inicial não pode ser maior do que a data final"})}
            bruno.Envia("lnkAtualizar", "txtPeriodoIni", c(0), "txtPeriodoFim", c(1))
            Assert.Equal(c(2), bruno.Texto("lblResposta"))
            Assert.Empty(Grade(bruno))
            ' The observations of the period shown at login are hidden.
            Assert.Matches("id=""\w*divObservacoes"" style=""display:none;", bruno.Html)
        Next
    End Sub

    <Fact>
    Public Sub Colunas_OkEscondeAsDesmarcadasECancelarMantem()
        Dim bruno = Entra("20", "s2")
        Dim nomes = Grade(bruno)(0)
        ' Builds lstColunas$i / column-name pairs for every column except index 1 (Entrada 1).
        ' These are the columns that stay ticked.
        Dim marcadas = Enumerable.Range(0, nomes.Length).Where(Function(i) i <> 1).SelectMany(Function(i) {"lstColunas$" & i, nomes(i)})
        bruno.Envia("lnkColunasSelecionadasOK", Com(marcadas.ToArray()))
        ' The header drops Entrada 1 and the cells shift left, so index 1 of the first row now
        ' holds Saída 1, 12:00.
        Assert.Equal(nomes.Where(Function(c) c <> "Entrada 1"), Grade(bruno)(0))
        Assert.Equal("12:00", Grade(bruno)(1)(1))

        ' Checked again and cancelled in the browser: the next update keeps the chosen columns.
        bruno.Envia("lnkAtualizar", Com("lstColunas$1", "Entrada 1"))
        ' A checkbox posted with lnkAtualizar does not change the column set. Only the OK event
        ' does.
        Assert.DoesNotContain("Entrada 1", Grade(bruno)(0))
    End Sub

    <Fact>
    Public Sub Observacoes_DoPeriodoOuAviso()
        Dim bruno = Entra("20", "s2")
        bruno.Envia("lnkAtualizar", Periodo)
        ' Keeps the markup from the observations grid up to its closing table tag, decoded so the
        ' accented text compares literally.
        Dim obs = WebUtility.HtmlDecode(Regex.Match(bruno.Html, "dgvObservacoes"".*?</table>", RegexOptions.Singleline).Value)
        ' The web_acoes observation appears under its own date, even though that day has no
        ' punches.
        Assert.Matches("03/03/2026</span>\s*</td><td>\s*<span>Esqueci o crachá<", obs)
        Assert.DoesNotContain("lblMsgSemObservacoes", bruno.Html)

        ' A range with no seeded rows replaces the observations grid with the lblMsgSemObservacoes
        ' label.
        bruno.Envia("lnkAtualizar", "txtPeriodoIni", "01/01/2026", "txtPeriodoFim", "31/01/2026")
        Assert.Equal("Não existem observações no período", bruno.Texto("lblMsgSemObservacoes"))
    End Sub

    <Fact>
    Public Sub Imprimir_GuardaORelatorioQuePgRelatorioMostra()
        Dim bruno = Entra("20", "s2")
        ' Prints only columns 0 and 7, with all four extras ticked: the totals footer, the
        ' justification legend, the observations and the ministry terms text.
        bruno.Envia("lnkImprimirOK", Com("lstImpressaoColunas$0", "Data", "lstImpressaoColunas$7", "Trabalhadas", "chkTOTAIS_RODAPE", "on",
                                        "chkLEGENDAS_JUSTIFICATIVAS", "on", "chkOBS", "on", "chkTERMOS_MTB", "on"))
        ' The response carries the report address in a hidden field rather than the report itself.
        ' The test reads that value and opens the address.
        Dim rel = Regex.Match(bruno.Html, "id=""\w*hidRel"" name=""[^""]*"" value=""([^""]+)""").Groups(1).Value
        Assert.Equal("pgRelatorio.aspx?tipo=calculos", rel)

        bruno.Abre(site.Url & rel)
        Dim html = WebUtility.HtmlDecode(bruno.Html)
        Assert.Contains("<h3>Cálculos - Bruno - 02/03/2026 a 04/03/2026</h3>", html)
        Assert.Contains("<tr><th>Data</th><th>Trabalhadas</th></tr><tr><td>02/03/2026</td><td>08:30</td></tr><tr><td>03/03/2026</td><td></td></tr>", html)
        ' 08:30 + 00:00 + 04:00 = 12:30.
        Assert.Contains("<tr><td>Total</td><td>12:30</td></tr>", html)
        ' ATESTADO is seeded too but is not listed. Only FERIAS, which is used in the period,
        ' appears.
        Assert.Contains("<caption>Legenda de Justificativas</caption><tr><td>FERIAS</td></tr></table>", html)
        Assert.Contains("<td>03/03/2026</td><td>Esqueci o crachá</td>", html)
        Assert.Contains("intervalo 02/03/2026 a 04/03/2026. Nos termos da Portaria MTB", html)

        ' pgSolicitacoesWeb's print: Ana lists Bruno's request and prints it.
        Dim ana = Entra("10", "s1")
        ana.Abre(site.Url & "pgSolicitacoesWeb.aspx")
        ana.Envia("lnkImprimir")
        ' Printing from the requests page renders a script that opens the tipo=web report in a new
        ' window. The test opens that address itself.
        Assert.Contains("window.open('pgRelatorio.aspx?tipo=web')", ana.Html)
        ana.Abre(site.Url & "pgRelatorio.aspx?tipo=web")
        Assert.Matches("<caption>Solicitações</caption>.*<td>Bruno</td>.*<td>Esqueci o crachá</td>", WebUtility.HtmlDecode(ana.Html))
    End Sub
End Class
