''' <summary>
''' Shows one employee's punches day by day over a chosen period, with the time worked, and builds a
''' printable report from the same data. Page_Load sets the period to the current month and checks
''' every column of MontaTabela's empty schema in both column lists, storing each choice in
''' ViewState. LoadComplete then calls CarregaDados, which checks the period, binds the grid through
''' MontaTabela and SelecionaColunas, and lists the period's request observations. Column choices
''' enter ViewState only through GuardaColunas when an OK button is pressed, and MarcaColunas
''' reapplies them on every load. Printing puts MontaRelatorio's DataSet in Session("relatorio") and
''' the pgRelatorio URL in hidRel, and cabecalho.IDFuncionario scopes every query.
''' </summary>
Public Class Paginas_pgCalculos
    Inherits PaginaPadrao
    Implements System.Web.SessionState.IRequiresSessionState

#Region "Declaração de variáveis"

    Protected WithEvents lblCarregando As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblResposta As Global.System.Web.UI.WebControls.Label
    Protected WithEvents updResposta As Global.System.Web.UI.UpdatePanel
    Protected WithEvents cabecalho As Global.ASP.paginas_dadosusuario_ascx
    Protected WithEvents lblPeriodo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtPeriodoIni As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents mskPeriodoIni As Global.AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents imbCalendarioIni As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents lblAte As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtPeriodoFim As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents mskPeriodoFim As Global.AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents imbCalendarioFim As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents hidTipoData As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents updDatas As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lnkAtualizar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkSelecionarColunas As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkImprimir As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents divImprimir As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents calendario As Global.System.Web.UI.WebControls.Calendar
    Protected WithEvents lnkCalendarioFechar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents divCalendario As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents updCalendario As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lblSelecionarColunasTitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblSelecionarColunasSubtitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lstColunas As Global.System.Web.UI.WebControls.CheckBoxList
    Protected WithEvents lnkColunasSelecionadasOK As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkColunasSelecionadasCancelar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblImpressaoTitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblImpressaoSubtitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lstImpressaoColunas As Global.System.Web.UI.WebControls.CheckBoxList
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents chkTOTAIS_RODAPE As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chkTERMOS_MTB As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chkLEGENDAS_JUSTIFICATIVAS As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chkLEGENDA_EVENTOS As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chkMINIATURA_HORARIO As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents chkOBS As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents lnkImprimirOK As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkImprimirCancelar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents dgvGrade As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents updGrade As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lblObservacoes As Global.System.Web.UI.WebControls.Label
    Protected WithEvents dgvObservacoes As Global.System.Web.UI.WebControls.GridView
    Protected WithEvents lblMsgSemObservacoes As Global.System.Web.UI.WebControls.Label
    Protected WithEvents divObservacoes As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents hidMsg As Global.System.Web.UI.WebControls.HiddenField
    ''' <summary>
    ''' Gets the report page's URL after a successful print request.
    ''' </summary>
    Protected WithEvents hidRel As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents updRel As Global.System.Web.UI.UpdatePanel

#End Region

#Region "Carrega página"

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Another employee chosen in the header reloads the whole page, so the observations,
        ' which are outside the update panels, follow the grid.
        Dim sm As ScriptManager = ScriptManager.GetCurrent(Me)
        If sm IsNot Nothing Then sm.RegisterPostBackControl(cabecalho.FindControl("cboFuncionario"))

        If Not Page.IsPostBack Then

            divCalendario.Visible = False

            ' The page opens on the current month.
            txtPeriodoIni.Text = New Date(Now.Year, Now.Month, 1).ToString("dd/MM/yyyy")
            ' The month's last day is day 1, plus one month, minus one day. For a 30-day month,
            ' day 1 becomes day 1 of the next month and then day 30.
            txtPeriodoFim.Text = New Date(Now.Year, Now.Month, 1).AddMonths(1).AddDays(-1).ToString("dd/MM/yyyy")

            ' Called without dates, MontaTabela returns only its columns, with 3 or 5 punch pairs
            ' depending on EspecialPontoDezBatidas.
            Dim colunas As DataColumnCollection = MontaTabela().Columns
            ' Both lists start with every column checked, and that choice is stored at once, so
            ' SelecionaColunas and MarcaColunas find a ViewState entry from the first bind on.
            For Each t As Tela In New Tela() {Tela.Calculos, Tela.RelatorioCalculos}
                For Each c As DataColumn In colunas
                    ListaColunas(t).Items.Add(New ListItem(c.ColumnName, c.ColumnName) With {.Selected = True})
                Next
                GuardaColunas(t)
            Next

        End If

    End Sub

    ' Mono restores the observations div's style attribute from view state but not its Style
    ' collection, so "display:none" set again would be dropped: read the attribute again first.
    Protected Sub Page_PreLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreLoad

        divObservacoes.Attributes("style") = divObservacoes.Attributes("style")

    End Sub

    Protected Sub Page_LoadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LoadComplete

        ' The header knows its employee only after its own Load.
        If Not Page.IsPostBack Then CarregaDados()

    End Sub

    ''' <summary>
    ''' Choosing another employee rebinds the grid and observations for the period already typed.
    ''' </summary>
    Protected Sub cabecalho_SelectedIndexChanged() Handles cabecalho.SelectedIndexChanged

        CarregaDados()

    End Sub

#End Region

#Region "Período e calendário"

    Protected Sub txtPeriodoIni_TextChanged(sender As Object, e As System.EventArgs) Handles txtPeriodoIni.TextChanged

        ' The date is only normalised here; the grid is rebuilt only by Atualizar or an OK button.
        Gerais.CorrigeData(txtPeriodoIni)

    End Sub

    Protected Sub txtPeriodoFim_TextChanged(sender As Object, e As System.EventArgs) Handles txtPeriodoFim.TextChanged

        Gerais.CorrigeData(txtPeriodoFim)

    End Sub

    Protected Sub imbCalendarioIni_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles imbCalendarioIni.Click

        ' "0" sends the calendar's pick to txtPeriodoIni, "1" to txtPeriodoFim.
        hidTipoData.Value = "0"
        ' One calendar serves both boxes: hidTipoData records which box it fills, and the left
        ' offset is set per button.
        divCalendario.Style("left") = "95px"
        MostraCalendario(txtPeriodoIni)

    End Sub

    Protected Sub imbCalendarioFim_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles imbCalendarioFim.Click

        hidTipoData.Value = "1"
        divCalendario.Style("left") = "235px"
        MostraCalendario(txtPeriodoFim)

    End Sub

    Private Sub MostraCalendario(ByVal txt As TextBox)

        If IsDate(txt.Text) Then
            calendario.SelectedDate = CDate(txt.Text)
            calendario.VisibleDate = CDate(txt.Text)
        Else
            ' Invalid text clears the selection, and the month shown is left as it was.
            calendario.SelectedDate = Nothing
        End If
        divCalendario.Visible = True

    End Sub

    Protected Sub lnkCalendarioFechar_Click(sender As Object, e As System.EventArgs) Handles lnkCalendarioFechar.Click

        divCalendario.Visible = False

    End Sub

    Protected Sub calendario_SelectionChanged(sender As Object, e As System.EventArgs) Handles calendario.SelectionChanged

        ' Any value other than "0" sends the pick to txtPeriodoFim. Picking a date does not reload
        ' the grid.
        Dim txt As TextBox = If(hidTipoData.Value = "0", txtPeriodoIni, txtPeriodoFim)
        txt.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")
        divCalendario.Visible = False

    End Sub

#End Region

#Region "Grade"

    Protected Sub lnkAtualizar_Click(sender As Object, e As System.EventArgs) Handles lnkAtualizar.Click

        CarregaDados()

    End Sub

    Protected Sub lnkColunasSelecionadasOK_Click(sender As Object, e As System.EventArgs) Handles lnkColunasSelecionadasOK.Click

        ' The column choice is stored before the reload, so both SelecionaColunas and MarcaColunas
        ' use the new choice.
        GuardaColunas(Tela.Calculos)
        CarregaDados()

    End Sub

    ''' <summary>
    ''' Checks the period, binds the grid with the chosen columns and lists the observations.
    ''' An invalid or inverted period clears both and is reported in lblResposta.
    ''' </summary>
    Private Function CarregaDados() As Boolean

        ' The checks run in order (start date, end date, then their order), and the first failure
        ' sets the message.
        Dim erro As String = ""
        If Not IsDate(txtPeriodoIni.Text) Then
            erro = "Preencha a data inicial corretamente"
        ElseIf Not IsDate(txtPeriodoFim.Text) Then
            erro = "Preencha a data final corretamente"
        ElseIf CDate(txtPeriodoIni.Text) > CDate(txtPeriodoFim.Text) Then
            erro = "A data inicial não pode ser maior do que a data final"
        End If
        ' The label is cleared when the period is valid.
        lblResposta.Text = erro

        ' Columns unchecked and then cancelled are checked again.
        MarcaColunas(Tela.Calculos)
        MarcaColunas(Tela.RelatorioCalculos)

        If erro <> "" Then
            ' Binding Nothing empties the grid. The observations are hidden through their style
            ' rather than Visible, so the div is still rendered and PreLoad can restore its style.
            dgvGrade.DataSource = Nothing
            dgvGrade.DataBind()
            divObservacoes.Style("display") = "none"
            Return False
        End If

        dgvGrade.DataSource = SelecionaColunas(MontaTabela(CDate(txtPeriodoIni.Text), CDate(txtPeriodoFim.Text)), Tela.Calculos)
        dgvGrade.DataBind()

        Dim obs As DataTable = Observacoes()
        dgvObservacoes.DataSource = obs
        dgvObservacoes.DataBind()
        ' Exactly one of the observations grid and the "no observations" message is shown.
        dgvObservacoes.Visible = obs.Rows.Count > 0
        lblMsgSemObservacoes.Visible = obs.Rows.Count = 0
        ' This restores the div when an earlier error had hidden it.
        divObservacoes.Style("display") = ""
        Return True

    End Function

    ''' <summary>
    ''' One row per day of the period: the day's punches and the time worked from its
    ''' entry/exit pairs. Without dates it returns only the columns.
    ''' </summary>
    Private Function MontaTabela(Optional ByVal ini As Date = Nothing, Optional ByVal fim As Date = Nothing) As DataTable

        ' Five pairs in ten-punch mode, otherwise three, giving 8 or 12 columns: Data, then
        ' Entrada i / Saída i for each pair, then Trabalhadas.
        Dim pares As Integer = If(CBool(Session("EspecialPontoDezBatidas")), 5, 3)
        Dim dt As New DataTable("Cálculos")
        dt.Columns.Add("Data")
        For i As Integer = 1 To pares
            dt.Columns.Add("Entrada " & i)
            dt.Columns.Add("Saída " & i)
        Next
        dt.Columns.Add("Trabalhadas")
        ' An omitted ini holds Date's default value, so a call without dates returns only the
        ' schema.
        If ini = Nothing Then Return dt

        Dim BD As New BancoDeDados(Server.MapPath("..\"))
        ' One query covers the whole period, and the days are then matched in memory.
        Using batidas As DataTable = BD.RetornaTabela("select * from batidas where funcionario_id = @p0 and data >= @p1 and data <= @p2",
                                                      cabecalho.IDFuncionario, ini, fim)
            Dim dia As Date = ini
            ' Every calendar day from ini to fim inclusive gets a row, even without punches, in
            ' which case only Data is filled.
            While dia <= fim
                Dim linha As DataRow = dt.NewRow()
                linha("Data") = dia.ToString("dd/MM/yyyy")
                For Each b As DataRow In batidas.Rows
                    If CDate(b("data")).Date = dia Then
                        Dim totalDia As Double = 0
                        Dim temPar As Boolean = False
                        For i As Integer = 1 To pares
                            Dim ent As String = b("entrada" & i).ToString().Trim()
                            Dim sai As String = b("saida" & i).ToString().Trim()
                            linha("Entrada " & i) = ent
                            linha("Saída " & i) = sai
                            ' A cell holding a justification name is shown but not counted; an
                            ' exit before its entry crosses midnight.
                            If ent Like "##:##" AndAlso sai Like "##:##" Then
                                ' For example, 08:00–12:00 gives 240 and 13:00–17:30 gives 270, so
                                ' the day totals 510 minutes. 22:00–06:00 gives 360 − 1320 = −960,
                                ' plus 1440, which is 480.
                                Dim m As Double = Minutos(sai) - Minutos(ent)
                                If m < 0 Then m += 1440
                                totalDia += m
                                temPar = True
                            End If
                        Next
                        ' totalDia is in minutes. Trabalhadas stays empty when no pair held two
                        ' times.
                        If temPar Then linha("Trabalhadas") = Gerais.Hora_Soma(totalDia)
                    End If
                Next
                dt.Rows.Add(linha)
                dia = dia.AddDays(1)
            End While
        End Using
        Return dt

    End Function

    ''' <summary>
    ''' Minutes since midnight, or in a total, of an "H:mm" string: "08:30" gives 8 × 60 + 30 = 510.
    ''' Text without a colon and two numbers makes CInt or the index throw.
    ''' </summary>
    Private Shared Function Minutos(ByVal hora As String) As Double

        Dim partes() As String = hora.Split(":"c)
        Return CInt(partes(0)) * 60 + CInt(partes(1))

    End Function

    ''' <summary>
    ''' The observations that the employee's requests store in the period.
    ''' </summary>
    Private Function Observacoes() As DataTable

        Dim BD As New BancoDeDados(Server.MapPath("..\"))
        ' Every request with a non-empty obs_tela in the period counts, whatever its tipo or
        ' acceptance, in day order. The dates are read straight from the text boxes, so callers
        ' must check the period first, as CarregaDados and MontaRelatorio do.
        Return BD.RetornaTabela("select data, obs_tela as obs from web_acoes where funcionario_id = @p0 and data >= @p1 and data <= @p2" &
                                " and obs_tela <> '' order by data", cabecalho.IDFuncionario, CDate(txtPeriodoIni.Text), CDate(txtPeriodoFim.Text))

    End Function

#End Region

#Region "Colunas"

    ' lstColunas chooses the grid's columns (Tela.Calculos), lstImpressaoColunas the printed ones
    ' (Tela.RelatorioCalculos). The choice confirmed by OK is kept in ViewState.
    Private Function ListaColunas(ByVal t As Tela) As CheckBoxList

        ' Any value other than Tela.Calculos maps to the print list.
        Return If(t = Tela.Calculos, lstColunas, lstImpressaoColunas)

    End Function

    Private Sub GuardaColunas(ByVal t As Tela)

        Dim colunas As New List(Of String)
        For Each item As ListItem In ListaColunas(t).Items
            If item.Selected Then colunas.Add(item.Value)
        Next
        ' The key is "Colunas" plus the enum name. Storing a String array in ViewState keeps the
        ' confirmed choice across postbacks.
        ViewState("Colunas" & t.ToString()) = colunas.ToArray()

    End Sub

    Private Sub MarcaColunas(ByVal t As Tela)

        ' This relies on Page_Load having stored both keys on the first request.
        Dim colunas() As String = CType(ViewState("Colunas" & t.ToString()), String())
        For Each item As ListItem In ListaColunas(t).Items
            item.Selected = Array.IndexOf(colunas, item.Value) >= 0
        Next

    End Sub

    Private Function SelecionaColunas(ByVal dt As DataTable, ByVal t As Tela) As DataTable

        ' Only the stored columns are kept, in the stored order. Passing False for distinct keeps
        ' every row, including the totals row.
        Dim sel As DataTable = dt.DefaultView.ToTable(False, CType(ViewState("Colunas" & t.ToString()), String()))
        ' The source table's name is kept for the report.
        sel.TableName = dt.TableName
        Return sel

    End Function

#End Region

#Region "Impressão"

    Protected Sub lnkImprimirOK_Click(sender As Object, e As System.EventArgs) Handles lnkImprimirOK.Click

        ' The print choice is stored before CarregaDados, whose MarcaColunas would otherwise reset
        ' the list to the previous choice.
        GuardaColunas(Tela.RelatorioCalculos)
        ' With an invalid period, no report is built and lblResposta holds the reason.
        If Not CarregaDados() Then Return

        ' pgRelatorio reads this session value as a DataSet and uses its DataSetName as the page
        ' title.
        Session("relatorio") = MontaRelatorio()
        hidRel.Value = "pgRelatorio.aspx?tipo=calculos"

    End Sub

    ''' <summary>
    ''' The printed report: the grid with the printed columns and each option that has data:
    ''' totals row, the MTB terms, the legend of the justifications that appear and the
    ''' observations.
    ''' </summary>
    Private Function MontaRelatorio() As DataSet

        Dim ini As Date = CDate(txtPeriodoIni.Text)
        Dim fim As Date = CDate(txtPeriodoFim.Text)
        Dim BD As New BancoDeDados(Server.MapPath("..\"))
        ' A fresh, complete table is used instead of the grid's columns, so Trabalhadas is there
        ' for the total even if it is not printed.
        Dim dados As DataTable = MontaTabela(ini, fim)

        Dim nome As String = ""
        Using func As DataTable = BD.RetornaTabela("select nome from funcionarios where id = @p0", cabecalho.IDFuncionario)
            If func.Rows.Count > 0 Then nome = func.Rows(0)("nome").ToString()
        End Using
        ' The DataSet's name becomes the report page's title.
        Dim rel As New DataSet("Cálculos - " & nome & " - " & txtPeriodoIni.Text & " a " & txtPeriodoFim.Text)

        If chkTOTAIS_RODAPE.Checked Then
            Dim total As Double = 0
            For Each r As DataRow In dados.Rows
                ' Days with an empty Trabalhadas are skipped; the rest are summed in minutes
                ' through Minutos.
                If r("Trabalhadas").ToString() <> "" Then total += Minutos(r("Trabalhadas").ToString())
            Next
            ' The footer row fills only Data and Trabalhadas, and the print columns are applied
            ' after it is added.
            Dim rodape As DataRow = dados.NewRow()
            rodape("Data") = "Total"
            rodape("Trabalhadas") = Gerais.Hora_Soma(total)
            dados.Rows.Add(rodape)
        End If
        rel.Tables.Add(SelecionaColunas(dados, Tela.RelatorioCalculos))

        If chkLEGENDAS_JUSTIFICATIVAS.Checked Then
            Dim legenda As New DataTable("Legenda de Justificativas")
            legenda.Columns.Add(legenda.TableName)
            Using just As DataTable = BD.RetornaTabela("select nome from justificativas order by nome")
                For Each j As DataRow In just.Rows
                    Dim nomeJust As String = j("nome").ToString()
                    ' Blank names are skipped, and only names found in the period's punch cells
                    ' are listed.
                    If nomeJust.Trim() <> "" AndAlso Aparece(dados, nomeJust) Then legenda.Rows.Add(nomeJust)
                Next
            End Using
            ' The legend and the observations are added only when they have rows; the MTB terms
            ' are always added when their box is checked.
            If legenda.Rows.Count > 0 Then rel.Tables.Add(legenda)
        End If

        If chkOBS.Checked Then
            Dim obs As New DataTable("Observações")
            obs.Columns.Add("Data")
            obs.Columns.Add("Observação")
            For Each r As DataRow In Observacoes().Rows
                ' The dates are reformatted as dd/MM/yyyy, to match the Data column of the main
                ' table.
                obs.Rows.Add(CDate(r("data")).ToString("dd/MM/yyyy"), r("obs").ToString())
            Next
            If obs.Rows.Count > 0 Then rel.Tables.Add(obs)
        End If

        If chkTERMOS_MTB.Checked Then
            Dim termos As New DataTable("Termos do MTB")
            termos.Columns.Add(termos.TableName)
            ' The whole text of the terms goes into a single row.
            termos.Rows.Add(Gerais.RetTermosMTB(txtPeriodoIni.Text, txtPeriodoFim.Text, True))
            rel.Tables.Add(termos)
        End If

        Return rel

    End Function

    ''' <summary>
    ''' Whether a punch cell of the period holds this justification: its name or, as the
    ''' request pages store it, its first 7 characters.
    ''' </summary>
    Private Shared Function Aparece(ByVal dados As DataTable, ByVal justificativa As String) As Boolean

        For Each r As DataRow In dados.Rows
            For Each c As DataColumn In dados.Columns
                ' Only punch columns are searched, so Data, Trabalhadas and the totals row's
                ' values never match.
                If c.ColumnName.StartsWith("Entrada") OrElse c.ColumnName.StartsWith("Saída") Then
                    Dim v As String = r(c).ToString().Trim()
                    ' The match ignores case. A 10-character name also matches a cell holding its
                    ' first 7 characters, and a name shorter than 7 is compared whole, since Left
                    ' returns all of it.
                    If String.Compare(v, justificativa, True) = 0 OrElse String.Compare(v, Left(justificativa, 7), True) = 0 Then Return True
                End If
            Next
        Next
        Return False

    End Function

#End Region

End Class
