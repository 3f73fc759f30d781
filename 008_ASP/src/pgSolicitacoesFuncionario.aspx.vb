' Lists one employee's requests for web punch actions over a chosen period and filters them by
' whether they have been accepted. Page_Load sets default filters on the first request, and
' CarregaDados reloads dtDADOS from the database on every bind. A popup calendar fills either
' period box, and hidTipoData records which one. While the grid binds, RowDataBound colours each
' row by its action type. For type 0 rows, RetornaCoresBatidas compares the requested times with
' the stored punches, and the per-cell flags are kept in Session for other pages.
Imports System.Drawing
Imports System.Drawing.Color
Imports System.Text
Imports System.Web.UI.WebControls

Partial Class Paginas_pgSolicitacoesFuncionario
    Inherits PaginaPadrao

#Region " Bloqueios das exceções "

    ''' <summary>
    ''' Returns the request's profile cast to DefaultProfile; CType throws if Context.Profile is of
    ''' another type.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

#End Region

#Region " Declarações e calendario "

    ''' <summary>
    ''' Holds the query result for the current request only, since page fields do not survive a
    ''' postback. Every paging or refresh must therefore call CarregaDados again before RowDataBound
    ''' or RetornaCoresBatidas index into it.
    ''' </summary>
    Private dtDADOS As DataTable

    ' Mono restores the calendar div's style attribute from view state but not its Style
    ' collection, so "display:none" set again would be dropped: read the attribute again first.
    Protected Sub Page_PreLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreLoad
        divCalendario.Attributes("style") = divCalendario.Attributes("style")
    End Sub

    Protected Sub lnkCalendarioFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkCalendarioFechar.Click
        divCalendario.Style("display") = "none"
    End Sub

    Protected Sub imbCalendarioIni_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles imbCalendarioIni.Click
        ' "0" makes calendario_SelectionChanged write into txtPeriodoIni, and the popup is placed
        ' beside that box.
        hidTipoData.Value = "0"
        divCalendario.Style("left") = "165px"

        ' When the box does not hold a valid date, the calendar opens on today.
        If IsDate(txtPeriodoIni.Text) Then
            calendario.SelectedDate = CDate(txtPeriodoIni.Text)
        Else
            calendario.SelectedDate = Date.Now
        End If

        divCalendario.Style("display") = ""
    End Sub

    Protected Sub imbCalendarioFim_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles imbCalendarioFim.Click
        ' "1" sends the picked date to txtPeriodoFim, and the popup is moved further right beside
        ' it.
        hidTipoData.Value = "1"
        divCalendario.Style("left") = "295px"

        If IsDate(txtPeriodoFim.Text) Then
            calendario.SelectedDate = CDate(txtPeriodoFim.Text)
        Else
            calendario.SelectedDate = Date.Now
        End If

        divCalendario.Style("display") = ""
    End Sub

    Protected Sub calendario_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles calendario.SelectionChanged
        Dim txtData As TextBox

        ' Any value other than "0" targets the end-date box.
        If hidTipoData.Value = "0" Then
            txtData = txtPeriodoIni
        Else
            txtData = txtPeriodoFim
        End If

        txtData.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")
        divCalendario.Style("display") = "none"
    End Sub

    ''' <summary>
    ''' Validates the period in order: start, then end, then their order. It stops at the first
    ''' failure, shows a red message and focuses a box. Equal start and end dates pass.
    ''' </summary>
    Private Function ConsisteDados() As Boolean
        If Not IsDate(txtPeriodoIni.Text) Then
            lblResposta.Text = "Preencha a data inicial corretamente"
            lblResposta.ForeColor = Color.Red
            txtPeriodoIni.Focus()
            Return False
        End If

        If Not IsDate(txtPeriodoFim.Text) Then
            lblResposta.Text = "Preencha a data final corretamente"
            lblResposta.ForeColor = Color.Red
            txtPeriodoFim.Focus()
            Return False
        End If

        ' When the end date is before the start, focus goes to the start box, not the end box.
        If CDate(txtPeriodoFim.Text) < CDate(txtPeriodoIni.Text) Then
            lblResposta.Text = "A Data Final não pode ser menor que a Data Inicial"
            lblResposta.ForeColor = Color.Red
            txtPeriodoIni.Focus()
            Return False
        End If

        Return True
    End Function

#End Region

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' lblResposta is cleared on every request, so a message lasts only for the postback that
        ' set it.
        cabecalho.SomenteUmFuncionario = True
        lblResposta.Text = ""
        lblResposta.Visible = True

        If Page.IsPostBack = False Then

            ' Column 0 and the Entrada/Saída 4 and 5 columns (8 to 11) are shown only when this
            ' session flag is set.
            If Not Session("EspecialPontoDezBatidas") Then
                grvGrade.Columns(0).Visible = False
                grvGrade.Columns(8).Visible = False
                grvGrade.Columns(9).Visible = False
                grvGrade.Columns(10).Visible = False
                grvGrade.Columns(11).Visible = False
            End If

            EncheCombos()
            ' Index 1 is "Pendentes". The first load shows only unaccepted requests from one month
            ' before today to one month after.
            cboESTADO.SelectedIndex = 1
            txtPeriodoFim.Text = Now.AddMonths(1).ToString("dd/MM/yyyy")
            txtPeriodoIni.Text = Now.AddMonths(-1).ToString("dd/MM/yyyy")
            CarregaDados()
        End If
    End Sub

    ''' <summary>
    ''' Rebinds the grid, then sets its width to the sum of the column item widths. For example,
    ''' widths of 80, 100 and 120 give 300. Columns hidden in Page_Load are still counted.
    ''' </summary>
    Private Sub CarregaDados()
        CarregaDTDados()
        grvGrade.DataSource = dtDADOS
        grvGrade.DataBind()

        Dim t As Double = 0
        For Each c As DataControlField In grvGrade.Columns
            t += c.ItemStyle.Width.Value
        Next

        grvGrade.Width = CInt(t)
    End Sub

    ''' <summary>
    ''' Builds the query from the period boxes and the state filter, then adds a display column.
    ''' </summary>
    Private Sub CarregaDTDados()
        Dim bd As BancoDeDados
        Dim DataFinal As Date
        Dim DataInicio As Date
        If IsDate(txtPeriodoIni.Text) Then
            DataInicio = CDate(txtPeriodoIni.Text)
        Else
            ' An unparsable date becomes the Date default value before it is passed to bd.DataSQL.
            DataInicio = Nothing
        End If
        If IsDate(txtPeriodoFim.Text) Then
            DataFinal = CDate(txtPeriodoFim.Text)
        Else
            DataFinal = Nothing
        End If

        bd = New BancoDeDados(Server.MapPath("..\"))
        Dim str As New System.Text.StringBuilder
        str.Append("select w.id, w.funcionario_id, f.empresa_id, w.data, w.entrada1, w.saida1, ")
        str.Append("w.entrada2, w.saida2, w.entrada3, w.saida3, w.entrada4, w.saida4, w.entrada5, w.saida5, ")
        str.Append("w.ajuste, w.abono2, w.abono3, w.abono4, w.obs_tela, w.tipo, w.visto, w.data_solicitacao, ")
        str.Append("w.referencia_id, w.data_aceite, fs.nome as solicitante from (web_acoes w ")
        str.Append("inner join funcionarios f on f.id = w.funcionario_id) ")
        str.Append("left join funcionarios fs on fs.id = w.solicitante_id")
        str.Append(" where f.id = ")
        ' The employee is always the logged-in user from Session("UsuarioID"). Only that user's
        ' requests are listed.
        str.Append(Session("UsuarioID"))
        str.Append(" and w.data >= ")
        str.Append(bd.DataSQL(DataInicio))
        str.Append(" and w.data <=")
        str.Append(bd.DataSQL(DataFinal))

        ' Index 0 ("Todas") adds no filter, index 1 keeps rows with no acceptance date, and index
        ' 2 keeps rows that have one.
        If cboESTADO.SelectedIndex > 0 Then
            If cboESTADO.SelectedIndex = 1 Then
                str.Append(" and w.data_aceite is null")
            Else
                str.Append(" and w.data_aceite is not null")
            End If
        End If
        str.Append(" order by w.data ")
        dtDADOS = bd.RetornaTabela(str.ToString())
        ' Sized from the row count before binding, so RowDataBound can index it by the absolute
        ' row number. VB upper bounds are inclusive, giving rows+1 by 6 cells.
        ReDim matriz_cor(dtDADOS.Rows.Count, 5)
        ' Holds data_aceite as dd/MM/yyyy text, or an empty string when the value is not a date.
        dtDADOS.Columns.Add("data_aceite_string", GetType(String))
        For Each lin As DataRow In dtDADOS.Rows
            If IsDate(lin("data_aceite")) Then
                lin("data_aceite_string") = CDate(lin("data_aceite")).ToString("dd/MM/yyyy")
            Else
                lin("data_aceite_string") = ""
            End If
        Next
    End Sub

#Region " Enche Combos "

    ''' <summary>
    ''' The item order fixes the SelectedIndex meanings used in CarregaDTDados.
    ''' </summary>
    Private Sub EncheCombos()
        With cboESTADO
            .Items.Add("Todas")
            .Items.Add("Pendentes")
            .Items.Add("Aceitas/Descartadas")
        End With
    End Sub

#End Region

#Region " Coluna e Funcionario Selecionado "

    ''' <summary>
    ''' Finds a column by header text, ignoring case, and returns -1 when no header matches.
    ''' </summary>
    Private Function IndiceColuna(ByVal Nome As String) As Integer
        For i As Integer = 0 To grvGrade.Columns.Count - 1
            If grvGrade.Columns(i).HeaderText.ToLower() = Nome.ToLower() Then
                Return i
            End If
        Next

        Return -1
    End Function

#End Region

#Region " Grid "

    Protected Sub lnkAtualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAtualizar.Click
        ' The grid is reloaded only when ConsisteDados accepts the period; otherwise its message
        ' stays shown.
        If ConsisteDados() Then
            CarregaDados()
        End If
    End Sub

    Protected Sub grvGrade_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grvGrade.PageIndexChanging
        ' The page index is set before reloading, because the rebind needs the data again for the
        ' new page.
        grvGrade.PageIndex = e.NewPageIndex
        CarregaDados()
    End Sub

    ''' <summary>
    ''' The Session key under which the per-row flag matrix is published.
    ''' </summary>
    Const MATRIZ_BOOLEAN As String = "MATRIZ_ASTERISCO_RELATORIO"
    Dim matriz_cor(0, 0) As Boolean
    Protected Sub grvGrade_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grvGrade.RowDataBound
        If e.Row.RowType <> DataControlRowType.DataRow Then Exit Sub
        Dim Cor As Color = Nothing

        ' The action type comes from the HiddenField at control 3 of the first cell.
        Dim TipoAcao As String = CType(e.Row.Cells(0).Controls(3), HiddenField).Value
        If TipoAcao = "0" Then 'acao tipo 0
            ' The row's index in dtDADOS: RowIndex restarts at 0 on each page of the grid.
            Dim linha As Integer = grvGrade.PageIndex * grvGrade.PageSize + e.Row.RowIndex
            Dim RetornoCores() As Integer = RetornaCoresBatidas(linha)
            Dim CorString As String
            ' The ten values match entrada1 to saida5 and colour grid cells 2 to 11.
            For i As Integer = 0 To 9
                ' Hex output is read in reverse byte pairs: digits 0-1 are blue, 2-3 green and 4-5
                ' red. For example, "1A2B3C" gives red 3C, green 2B and blue 1A. Only six-digit
                ' strings set Cor.
                CorString = Hex(RetornoCores(i))
                If CorString.Length = 6 Then
                    Cor = Color.FromArgb(CInt("&H" & CorString.Substring(4, 2)), CInt("&H" & CorString.Substring(2, 2)), _
                                     CInt("&H" & CorString.Substring(0, 2)))
                End If

                If RetornoCores(i) > 0 Then
                    e.Row.Cells(2 + i).BackColor = Cor
                End If

                ' Only the first five times (entrada1 to entrada3 plus saida1 and saida2) are
                ' recorded in matriz_cor. Non-zero means true.
                If RetornoCores(i) <> 0 Then
                    If i < 5 Then
                        matriz_cor(linha, i) = True
                    End If
                Else
                    If i < 5 Then
                        matriz_cor(linha, i) = False
                    End If
                End If
            Next
            ' The whole matrix is stored again after each type 0 row, so Session always holds the
            ' latest state.
            Session(MATRIZ_BOOLEAN) = matriz_cor
        Else
            ' Types 1 to 5 set a text colour instead of a background. Other types leave Cor at its
            ' empty default.
            If TipoAcao = "1" Then
                Cor = Color.Blue
            ElseIf TipoAcao = "2" Then
                Cor = Color.Red
            ElseIf TipoAcao = "3" Then
                Cor = Color.FromArgb(32768)
            ElseIf TipoAcao = "4" Then
                Cor = Color.FromArgb(32768)
            ElseIf TipoAcao = "5" Then
                Cor = Color.FromArgb(32768)
            End If

            ' Every cell after the first whose control 1 is a Label is recoloured. Other cells are
            ' skipped.
            For i As Integer = 1 To e.Row.Cells.Count - 1
                If e.Row.Cells(i).Controls(1).GetType Is GetType(Label) Then
                    CType(e.Row.Cells(i).Controls(1), Label).ForeColor = Cor
                End If
            Next
        End If
    End Sub

#End Region

#Region " Retorna a Cor da data "

    ''' <summary>
    ''' Returns ten colour values, one for each requested time. A value is non-zero only while the
    ''' request is unaccepted and its time is present.
    ''' </summary>
    Private Function RetornaCoresBatidas(ByVal linha As Integer) As Integer()
        Dim retorno(9) As Integer
        Dim bd As New BancoDeDados(Server.MapPath("..\"))
        ' linha indexes dtDADOS directly, so it must be the absolute row number worked out in
        ' RowDataBound.
        Dim dataAcao As Date = CDate(dtDADOS.Rows(linha)("data"))

        Dim dtConsulta As DataTable = bd.RetornaTabela(("select entrada1, saida1, entrada2, saida2, entrada3, saida3, " &
        "entrada4, saida4, entrada5, saida5 from batidas where data = " & bd.DataSQL(dataAcao) &
        " and funcionario_id = " & Session("UsuarioID")).ToString())
        Dim valorString As String
        If dtConsulta.Rows.Count > 0 Then
            For j As Integer = 0 To dtConsulta.Columns.Count - 1
                ' Column j+4 lines up with the query's field order. j = 0 reads column 4
                ' (entrada1), and j = 9 reads column 13 (saida5), matching batidas column j.
                valorString = If(IsDBNull(dtDADOS.Rows(linha)(j + 4)), String.Empty, dtDADOS.Rows(linha)(j + 4).ToString())
                If valorString <> String.Empty Then
                    ' When a punch record exists for that day, a time is marked only if the stored
                    ' punch is not null and differs in text from the requested time.
                    If Not IsDBNull(dtConsulta.Rows(0)(j)) AndAlso _
                       IsDBNull(dtDADOS.Rows(linha)("data_aceite")) AndAlso _
                       valorString <> dtConsulta.Rows(0)(j).ToString() Then

                        retorno(j) = Color.FromArgb(15658751).ToArgb()
                    End If
                End If
            Next
        Else
            ' With no punch record that day, every requested time on an unaccepted request is
            ' marked.
            For j As Integer = 0 To dtConsulta.Columns.Count - 1
                valorString = If(IsDBNull(dtDADOS.Rows(linha)(j + 4)), String.Empty, dtDADOS.Rows(linha)(j + 4).ToString())
                If valorString <> String.Empty Then
                    If IsDBNull(dtDADOS.Rows(linha)("data_aceite")) Then
                        retorno(j) = Color.FromArgb(15658751).ToArgb()
                    End If
                End If
            Next
        End If

        Return retorno
    End Function

#End Region

    Protected Sub txtPeriodoIni_TextChanged(sender As Object, e As EventArgs) Handles txtPeriodoIni.TextChanged
        ' On postback, the edited start box is passed to Gerais.CorrigeData.
        Gerais.CorrigeData(txtPeriodoIni)
    End Sub

    Protected Sub txtPeriodoFim_TextChanged(sender As Object, e As EventArgs) Handles txtPeriodoFim.TextChanged
        Gerais.CorrigeData(txtPeriodoFim)
    End Sub
End Class
