Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class Paginas_pgAlterarBatidas
    Inherits PaginaPadrao
    Implements System.Web.SessionState.IRequiresSessionState

#Region "Declaração de variáveis"

    Protected WithEvents hidBloq As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents lblCarregando As Global.System.Web.UI.WebControls.Label
    Protected WithEvents updCarregando As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblResposta As Global.System.Web.UI.WebControls.Label
    Protected WithEvents updResposta As Global.System.Web.UI.UpdatePanel
    ''' <summary>
    ''' The header control supplies IDFuncionario to every query on this page and raises
    ''' SelectedIndexChanged when another employee is chosen.
    ''' </summary>
    Protected WithEvents cabecalho As Global.ASP.paginas_dadosusuario_ascx
    Protected WithEvents lblData As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtData As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents mskData As Global.AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents imbCalendario As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents calendario As Global.System.Web.UI.WebControls.Calendar
    Protected WithEvents lnkFecharCalendario As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents divCalendario As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lnkAtualizar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblEntrada1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtEntrada1 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lnkJustificativa1 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblAjuste As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtAjuste As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblSaida1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtSaida1 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblAbono2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtAbono2 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblEntrada2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtEntrada2 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lnkJustificativa2 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblAbono3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtAbono3 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblSaida2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtSaida2 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblAbono4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtAbono4 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblEntrada3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtEntrada3 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lnkJustificativa3 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblSaida3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtSaida3 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtEntrada4 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lnkJustificativa4 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtSaida4 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents Label3 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtEntrada5 As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lnkJustificativa5 As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents Label4 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtSaida5 As Global.System.Web.UI.WebControls.TextBox
    ''' <summary>
    ''' Holds pairs 4 and 5, whose boxes always go through loading, checking and saving, even when
    ''' this div is hidden.
    ''' </summary>
    Protected WithEvents divPonto10 As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents lblObservacao As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtObservacao As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents updCalendario As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lnkSalvar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkVoltar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents updPagina As Global.System.Web.UI.UpdatePanel

#End Region

    ' The day's fields in the order of the batidas and web_acoes columns.
    Private ReadOnly Property Batidas() As TextBox()
        Get
            ' The order must match the first ten names in CAMPOS, because MostraLinha and
            ' lnkSalvar pair boxes with columns only by position. Reordering either list would put
            ' values in the wrong columns. A new array is built on each read.
            Return New TextBox() {txtEntrada1, txtSaida1, txtEntrada2, txtSaida2, txtEntrada3, txtSaida3, txtEntrada4, txtSaida4, txtEntrada5, txtSaida5}
        End Get
    End Property

    Private ReadOnly Property Abonos() As TextBox()
        Get
            ' These four follow the punches and match the last four CAMPOS names (ajuste, abono2,
            ' abono3, abono4). Batidas.Concat(Abonos) therefore gives 14 boxes, one for each name.
            Return New TextBox() {txtAjuste, txtAbono2, txtAbono3, txtAbono4}
        End Get
    End Property

    ''' <summary>
    ''' The 14 names serve as the select list of both load queries, so column i of a row is box i.
    ''' They are also split in lnkSalvar to give the field names to save.
    ''' </summary>
    Private Const CAMPOS As String = "entrada1, saida1, entrada2, saida2, entrada3, saida3, entrada4, saida4, entrada5, saida5, ajuste, abono2, abono3, abono4"

#Region "Carrega página"

    Protected Sub Page_PreInit(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreInit

        ' Full postbacks: Mono's partial update of updPagina drops the panels nested in it.
        CType(Master.FindControl("ScriptManager1"), ScriptManager).EnablePartialRendering = False

    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' On every request, postbacks included; the redirect ends the request.
        If Not CBool(Session("UsuarioAltera")) Then Response.Redirect("~/Paginas/pgCalculos.aspx")

        ' Only the first request fills the page. After that, the boxes keep their text through
        ' view state and reload only through the date, header, Atualizar and calendar events.
        If Not Page.IsPostBack Then

            ' The calendar popup starts closed; imbCalendario opens it.
            divCalendario.Visible = False

            ' Pairs 4 and 5 stay in the page for the client script, hidden outside ten-punch mode.
            If Not CBool(Session("EspecialPontoDezBatidas")) Then divPonto10.Style("display") = "none"

            ' The page opens on today.
            txtData.Text = Date.Today.ToString("dd/MM/yyyy")
            CarregaDados()

        End If

    End Sub

#End Region

#Region "Métodos"

    ''' <summary>
    ''' Fills the fields with the pending request of the day, or else with the day's punches, and
    ''' locks them when the day cannot be changed.
    ''' </summary>
    Private Sub CarregaDados()

        ' The boxes are cleared first, so a day with neither a pending request nor punches shows
        ' empty fields instead of the values from the day shown before.
        For Each txt As TextBox In Batidas.Concat(Abonos)
            txt.Text = ""
        Next
        txtObservacao.Text = ""

        ' An unparsable date disables editing and exits before any query, because CDate below
        ' would throw on it.
        If Not IsDate(txtData.Text) Then

            lblResposta.Text = "Preencha a data corretamente"
            lblResposta.ForeColor = System.Drawing.Color.Red
            HabilitaCampos(False)
            Exit Sub

        End If

        Dim objBanco As New BancoDeDados(Server.MapPath("..\"))
        Dim data As Date = CDate(txtData.Text)
        ' Both queries share this filter: @p0 is the employee chosen in the header and @p1 is the
        ' day.
        Dim filtro As String = " where funcionario_id = @p0 and data = @p1"

        ' A pending request is a web_acoes row with tipo 0 and no data_aceite. obs_tela comes
        ' after the 14 CAMPOS columns, at index 14, which MostraLinha never reads.
        Using dt As DataTable = objBanco.RetornaTabela("select " & CAMPOS & ", obs_tela from web_acoes" & filtro & " and tipo = 0 and data_aceite is null", cabecalho.IDFuncionario, data)

            If dt.Rows.Count > 0 Then

                ' A pending request takes precedence over the recorded punches, so the employee
                ' sees the values last asked for. Only the first row is used.
                MostraLinha(dt.Rows(0))
                txtObservacao.Text = dt.Rows(0)("obs_tela").ToString()

            Else

                ' batidas has no observation column, so txtObservacao stays empty when the values
                ' come from here.
                Using dtBatidas As DataTable = objBanco.RetornaTabela("select " & CAMPOS & " from batidas" & filtro, cabecalho.IDFuncionario, data)

                    ' With no punches for the day, the boxes stay blank from the clearing above.
                    If dtBatidas.Rows.Count > 0 Then MostraLinha(dtBatidas.Rows(0))

                End Using

            End If

        End Using

        ' The lock is checked after loading, so a locked day still shows its values, read-only,
        ' with the reason in red.
        lblResposta.Text = MotivoBloqueio(data)
        lblResposta.ForeColor = System.Drawing.Color.Red
        ' The fields are enabled only when MotivoBloqueio returned an empty string.
        HabilitaCampos(lblResposta.Text = "")

    End Sub

    ''' <summary>
    ''' Box i receives column i of linha, so the row must start with the CAMPOS columns in order.
    ''' DBNull values become "" through ToString.
    ''' </summary>
    Private Sub MostraLinha(ByVal linha As DataRow)

        Dim caixas As TextBox() = Batidas.Concat(Abonos).ToArray()
        For i As Integer = 0 To caixas.Length - 1
            caixas(i).Text = linha(i).ToString()
        Next

    End Sub

    ''' <summary>
    ''' Empty when the day may be changed; otherwise the reason it may not.
    ''' </summary>
    Private Function MotivoBloqueio(ByVal data As Date) As String

        ' The login stores the permission (the opposite of the config ModWeb_BloqEditMarcacoes).
        If Not CBool(Session("ModWeb_BloqEditMarcacoes")) Then Return "A alteração de batidas está bloqueada"

        Dim objBanco As New BancoDeDados(Server.MapPath("..\"))
        Using dt As DataTable = objBanco.RetornaTabela("select web_data_fechamento from funcionarios where id = @p0", cabecalho.IDFuncionario)

            ' The day is locked when the employee's closing date is on or after it: a closing date
            ' on day 31 locks days 31, 30 and earlier and leaves day 32 of the sequence open. A
            ' null closing date or a missing employee row leaves every day open.
            If dt.Rows.Count > 0 AndAlso dt.Rows(0)(0) IsNot DBNull.Value AndAlso CDate(dt.Rows(0)(0)) >= data Then

                Return "Não é possível alterar batidas de um dia anterior ao período encerrado"

            End If

        End Using

        Return ""

    End Function

    ''' <summary>
    ''' Toggles the 14 boxes and the observation together.
    ''' </summary>
    Private Sub HabilitaCampos(ByVal habilita As Boolean)

        For Each txt As TextBox In Batidas.Concat(Abonos)
            txt.Enabled = habilita
        Next
        txtObservacao.Enabled = habilita
        ' Read by the client bloq(): True greys the justification links of the locked fields.
        hidBloq.Value = (Not habilita).ToString()

    End Sub

    ''' <summary>
    ''' A time of day typed as H:mm or HH:mm, returned as HH:mm; Nothing when the text is not one.
    ''' </summary>
    Private Function Hora(ByVal texto As String) As String

        ' One or two hour digits and exactly two minute digits. For example, "7:05" gives "07:05",
        ' while "7:5", "24:00" and "07:60" give Nothing.
        Dim m As System.Text.RegularExpressions.Match = System.Text.RegularExpressions.Regex.Match(texto, "^(\d{1,2}):(\d{2})$")
        ' Callers use Nothing to tell a time from a justification name.
        If Not m.Success OrElse CInt(m.Groups(1).Value) > 23 OrElse CInt(m.Groups(2).Value) > 59 Then Return Nothing
        Return CInt(m.Groups(1).Value).ToString("00") & ":" & m.Groups(2).Value

    End Function

    ''' <summary>
    ''' Stops at the first failed check, puts the message in lblResposta and focuses the field at
    ''' fault. Times are rewritten as HH:mm.
    ''' </summary>
    Private Function ConsisteDados() As Boolean

        ' Every failure below is shown in red; lnkSalvar turns the label green only after a
        ' successful save.
        lblResposta.ForeColor = System.Drawing.Color.Red

        If Not IsDate(txtData.Text) Then

            lblResposta.Text = "Preencha a data corretamente"
            txtData.Focus()
            Return False

        End If

        ' The lock is checked again at save time because it reads the session permission and the
        ' current closing date from the database, not the state at load.
        lblResposta.Text = MotivoBloqueio(CDate(txtData.Text))
        If lblResposta.Text <> "" Then Return False

        Dim objBanco As New BancoDeDados(Server.MapPath("..\"))
        Dim existentes As New List(Of String)
        ' The names are upper-cased, and the typed text is too, so matching ignores case.
        Using dt As DataTable = objBanco.RetornaTabela("select nome from justificativas")
            For Each linha As DataRow In dt.Rows
                existentes.Add(linha("nome").ToString().ToUpper())
            Next
        End Using

        ' Each punch field holds nothing, a time, or a justification name.
        For Each txt As TextBox In Batidas

            txt.Text = txt.Text.Trim()
            ' An empty punch is allowed and is saved as an empty string.
            If txt.Text = "" Then Continue For

            If Hora(txt.Text) IsNot Nothing Then

                ' The time is rewritten in place, so lnkSalvar saves the HH:mm form.
                txt.Text = Hora(txt.Text)

            ElseIf IsNumeric(txt.Text.Substring(0, 1)) Then

                ' Text that starts with a digit but is not a valid time, such as "25:00" or "7h",
                ' is reported as a bad time rather than checked as a justification name.
                lblResposta.Text = "Preencha as batidas com horas (HH:MM) ou justificativas"
                txt.Focus()
                Return False

            ElseIf Not CBool(Session("PermissaoNovasJust")) AndAlso Not existentes.Contains(txt.Text.ToUpper()) Then

                ' Without PermissaoNovasJust, only existing names pass. With it, any text that
                ' does not start with a digit is accepted and later passed to TestaJustificativa.
                lblResposta.Text = "Preencha uma justificativa já existente"
                txt.Focus()
                Return False

            End If

        Next

        ' Ajuste may be negative; the abonos are times.
        For Each txt As TextBox In Abonos

            txt.Text = txt.Text.Trim()
            If txt.Text = "" Then Continue For

            ' Only txtAjuste may carry a leading minus. For example, "-0:30" is checked as
            ' Hora("0:30") = "00:30" and saved as "-00:30"; a minus in an abono makes Hora fail.
            Dim negativo As Boolean = txt Is txtAjuste AndAlso txt.Text.StartsWith("-")
            Dim valor As String = Hora(If(negativo, txt.Text.Substring(1), txt.Text))
            If valor Is Nothing Then

                lblResposta.Text = "Preencha o ajuste e os abonos com horas (HH:MM)"
                txt.Focus()
                Return False

            End If
            txt.Text = If(negativo, "-", "") & valor

        Next

        txtObservacao.Text = txtObservacao.Text.Trim()
        ' The trimmed length is checked on the server against the control's MaxLength.
        If txtObservacao.Text.Length > txtObservacao.MaxLength Then

            lblResposta.Text = String.Format("O campo observações deve ter tamanho máximo de {0} caracteres", txtObservacao.MaxLength)
            txtObservacao.Focus()
            Return False

        ElseIf CBool(Session("ObsObrigatorio")) AndAlso txtObservacao.Text.Trim = "" Then

            ' The observation is required only when the session flag ObsObrigatorio is set.
            lblResposta.Text = "Preencha a Observação corretamente."
            txtObservacao.Focus()
            Return False

        End If

        ' At this point every punch, the ajuste, the abonos and the observation hold their
        ' normalised text.
        Return True

    End Function

    Protected Sub lnkSalvar_Click(sender As Object, e As System.EventArgs) Handles lnkSalvar.Click

        ' ConsisteDados also rewrites the fields, so everything below reads normalised text.
        If Not ConsisteDados() Then Exit Sub

        Dim usuarioID As Integer = cabecalho.IDFuncionario
        Dim data As Date = CDate(txtData.Text)

        Dim obj As New Gerais(Server.MapPath("..\"))
        For Each txt As TextBox In Batidas
            ' Times were already rewritten as HH:mm, so only justification names reach
            ' TestaJustificativa here.
            If txt.Text <> "" AndAlso Hora(txt.Text) Is Nothing Then obj.TestaJustificativa(txt.Text)
        Next

        Dim objBanco As New BancoDeDados(Server.MapPath("..\"))
        ' One connection object builds the statement: Inicia_Insert or Inicia_Update, then
        ' Insere_Campo calls, then Atualiza at the end. The fields added after the Using block
        ' apply to whichever statement was started.
        Dim conn As Secullum.DBA.IDBConnection = objBanco.RetornaConexao()

        ' One pending request per employee and day: a new save replaces it.
        Using dt As DataTable = objBanco.RetornaTabela("select id from web_acoes where data_aceite is null and funcionario_id = @p0 and tipo = 0 and data = @p1", usuarioID, data)

            ' Employee, day and tipo are written only when a new row is inserted; an update
            ' matches by id and keeps them.
            If dt.Rows.Count = 0 Then

                conn.Inicia_Insert("web_acoes")
                conn.Insere_Campo("funcionario_id", usuarioID, Secullum.DBA.TiposCampos.Inteiro)
                conn.Insere_Campo("data", data, Secullum.DBA.TiposCampos.Data)
                conn.Insere_Campo("tipo", CInt(TipoAcao.AlterarPonto), Secullum.DBA.TiposCampos.Inteiro)

            Else

                conn.Inicia_Update("web_acoes")
                ' If several pending rows exist, only the first one returned is replaced.
                conn.Insere_Where("id", dt.Rows(0)("id"), Secullum.DBA.TiposCampos.Inteiro, "=")

            End If

        End Using

        ' nomes(i) pairs with caixas(i); Trim removes the space that follows each comma in CAMPOS.
        Dim nomes As String() = CAMPOS.Split(","c)
        Dim caixas As TextBox() = Batidas.Concat(Abonos).ToArray()
        For i As Integer = 0 To caixas.Length - 1
            ' Every value is saved as text: times as HH:mm, justification names as typed, and
            ' empty boxes as "".
            conn.Insere_Campo(nomes(i).Trim(), caixas(i).Text, Secullum.DBA.TiposCampos.Texto)
        Next
        conn.Insere_Campo("obs_tela", txtObservacao.Text, Secullum.DBA.TiposCampos.Texto)
        ' visto is reset on every save, so a replaced request counts as unseen again.
        conn.Insere_Campo("visto", False, Secullum.DBA.TiposCampos.Booleano)
        conn.Insere_Campo("data_solicitacao", Now, Secullum.DBA.TiposCampos.DataHora)
        ' The requester is the logged-in user from the session, which may differ from the employee
        ' chosen in the header.
        conn.Insere_Campo("solicitante_id", Session("UsuarioID"), Secullum.DBA.TiposCampos.Inteiro)
        conn.Atualiza()

        lblResposta.Text = "Solicitação de alteração de batidas enviada com êxito"
        lblResposta.ForeColor = System.Drawing.Color.Green

    End Sub

    Protected Sub lnkAtualizar_Click(sender As Object, e As System.EventArgs) Handles lnkAtualizar.Click

        ' Reloading discards any unsaved edits in the boxes.
        CarregaDados()

    End Sub

    Protected Sub txtData_TextChanged(sender As Object, e As EventArgs) Handles txtData.TextChanged

        ' The typed date goes through Gerais.CorrigeData before CarregaDados reads and checks it.
        Gerais.CorrigeData(txtData)
        CarregaDados()

    End Sub

    Protected Sub cabecalho_SelectedIndexChanged() Handles cabecalho.SelectedIndexChanged

        ' The same day is reloaded for the newly chosen employee, including its lock.
        CarregaDados()

    End Sub

    Protected Sub imbCalendario_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles imbCalendario.Click

        ' The calendar opens on the typed date when it is valid; otherwise today is selected and
        ' the month shown stays as it was.
        If IsDate(txtData.Text) Then

            calendario.SelectedDate = CDate(txtData.Text)
            calendario.VisibleDate = calendario.SelectedDate

        Else

            calendario.SelectedDate = Date.Today

        End If
        divCalendario.Visible = True

    End Sub

    Protected Sub lnkFecharCalendario_Click(sender As Object, e As System.EventArgs) Handles lnkFecharCalendario.Click

        divCalendario.Visible = False

    End Sub

    Protected Sub calendario_SelectionChanged(sender As Object, e As System.EventArgs) Handles calendario.SelectionChanged

        ' The picked day is written as dd/MM/yyyy, the same format Page_Load uses, and the fields
        ' are reloaded for it.
        txtData.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")
        divCalendario.Visible = False
        CarregaDados()

    End Sub

#End Region

End Class
