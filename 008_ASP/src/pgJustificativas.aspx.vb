' The page lets a user with change permission request one justification text for every day in a
' date range. The request is written against the employee chosen in the header control, or against
' the logged-in user. Two image buttons share one calendar panel, and a hidden field records which
' date box a picked date goes into. On save, ConsisteDados runs the field checks, then
' ConsisteDataFechamento compares the range with the employee's closing date. Only when both pass
' does lnkSalvar_Command write one web_acoes row per day, and every outcome is reported through
' lblResposta.
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class Paginas_pgJustificativas
    Inherits PaginaPadrao
    Implements System.Web.SessionState.IRequiresSessionState

#Region "Declaração de variáveis"

    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblResposta As Global.System.Web.UI.WebControls.Label
    Protected WithEvents updResposta As Global.System.Web.UI.UpdatePanel
    Protected WithEvents cabecalho As Global.ASP.paginas_dadosusuario_ascx
    ''' <summary>
    ''' Holds "0" when the calendar was opened for the start date and "1" for the end date, so the
    ''' choice survives the postback raised by the calendar selection.
    ''' </summary>
    Protected WithEvents hidTipoData As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents lblDataIni As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtDataIni As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents mskDataIni As Global.AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents imbCalendarioIni As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents lblDataFim As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtDataFim As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents mskDataFim As Global.AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents imbCalendarioFim As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents calendario As Global.System.Web.UI.WebControls.Calendar
    Protected WithEvents lnkCalendarioFechar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents divCalendario As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents updData As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lblJustificativa As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtJustificativa As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lnkJustificativa As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents updJustificativa As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lblObservacao As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtObservacao As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents updObservacao As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lnkSalvar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkVoltar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents updPagina As Global.System.Web.UI.UpdatePanel

#End Region

    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Context.Profile, Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As Global.System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

#Region "Carrega página"


    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' The key check stops the statement being added twice. When the client variable atualizou
        ' is truthy and client validators pass, the script disables lnkSalvar so a second click
        ' cannot submit the request again.
        If Not Page.ClientScript.IsOnSubmitStatementRegistered(Me.GetType(), "OnSubmitScript") Then

            Page.ClientScript.RegisterOnSubmitStatement(Me.GetType(), "OnSubmitScript", "if (atualizou) { if (typeof(ValidatorOnSubmit) == 'function' && ValidatorOnSubmit() == false) return false; else { var myCtl = document.getElementById('" & lnkSalvar.ClientID & "'); myCtl.disabled = true; } } ")

        End If

        ' Checked on every request, postbacks included; the redirect ends the request, so no save
        ' runs without the permission.
        If Not CBool(Session("UsuarioAltera")) Then Response.Redirect("~/Paginas/pgCalculos.aspx")

        ' The calendar starts hidden, and after that only the calendar handlers change its
        ' visibility.
        If Not Page.IsPostBack Then

            divCalendario.Visible = False

        End If

    End Sub

#End Region

#Region "Métodos"

    Protected Sub imbCalendarioIni_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles imbCalendarioIni.Click

        ' "0" makes calendario_SelectionChanged write into txtDataIni, and the top offset places
        ' the panel beside the start box. The calendar opens on the typed date when it parses,
        ' otherwise on today.
        hidTipoData.Value = "0"
        divCalendario.Style("top") = "70px"
        If IsDate(txtDataIni.Text) Then

            calendario.SelectedDate = CDate(txtDataIni.Text)

        Else

            calendario.SelectedDate = Date.Now

        End If
        divCalendario.Visible = True

    End Sub

    Protected Sub imbCalendarioFim_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles imbCalendarioFim.Click

        ' Same as the start button, with "1" so the pick lands in txtDataFim and a lower offset
        ' for the end box.
        hidTipoData.Value = "1"
        divCalendario.Style("top") = "98px"
        If IsDate(txtDataFim.Text) Then

            calendario.SelectedDate = CDate(txtDataFim.Text)

        Else

            calendario.SelectedDate = Date.Now

        End If
        divCalendario.Visible = True

    End Sub

    Protected Sub lnkCalendarioFechar_Click(sender As Object, e As System.EventArgs) Handles lnkCalendarioFechar.Click

        divCalendario.Visible = False

    End Sub

    Protected Sub calendario_SelectionChanged(sender As Object, e As System.EventArgs) Handles calendario.SelectionChanged

        ' Any value other than "0", including an empty one, sends the date to the end box.
        Dim txt As TextBox = If(hidTipoData.Value = "0", txtDataIni, txtDataFim)

        ' The calendar's date has no time part, so CStr yields just the short date in the current
        ' culture, which IsDate and CDate later parse back.
        txt.Text = CStr(calendario.SelectedDate)
        divCalendario.Visible = False

    End Sub

    ''' <summary>
    ''' Checks stop at the first failure, which sets a red message, moves focus to the bad field and
    ''' returns False. The start date, observation length and end date are checked first, so the
    ''' later CDate calls can't fail on unparsable text.
    ''' </summary>
    Private Function ConsisteDados() As Boolean

        Dim objBanco As New BancoDeDados(Server.MapPath("..\"))
        Dim dt As DataTable
        If Not IsDate(txtDataIni.Text) Then

            lblResposta.Text = "Preencha a data inicial corretamente"
            lblResposta.ForeColor = System.Drawing.Color.Red
            txtDataIni.Focus()
            Return False

        ElseIf txtObservacao.Text.Length > txtObservacao.MaxLength Then

            lblResposta.Text = String.Format("O campo observações deve ter tamanho máximo de {0} caracteres", txtObservacao.MaxLength)
            lblResposta.ForeColor = System.Drawing.Color.Red
            txtObservacao.Focus()
            Return False

        ElseIf Not IsDate(txtDataFim.Text) Then

            lblResposta.Text = "Preencha a data final corretamente"
            lblResposta.ForeColor = System.Drawing.Color.Red
            txtDataFim.Focus()
            Return False

        ElseIf txtJustificativa.Text.Trim = "" OrElse IsNumeric(txtJustificativa.Text.Substring(0, 1)) Then

            lblResposta.Text = "Preencha a justificativa corretamente"
            lblResposta.ForeColor = System.Drawing.Color.Red
            txtJustificativa.Focus()
            Return False

        Else

            ' Without PermissaoNovasJust in the session, the text must match an existing
            ' justificativas name, compared case-insensitively. Single quotes are doubled to keep
            ' the SQL literal intact.
            If Not CBool(Session("PermissaoNovasJust")) Then

                dt = objBanco.RetornaTabela("select nome from justificativas where ucase(nome) = '" & txtJustificativa.Text.ToUpper.Replace("'", "''") & "'")

                If dt.Rows.Count = 0 Then

                    lblResposta.Text = "Preencha uma justificativa já existente"
                    lblResposta.ForeColor = System.Drawing.Color.Red
                    txtJustificativa.Focus()
                    Return False

                End If

            End If

            ' The ObsObrigatorio session flag makes a non-blank observation compulsory.
            If CBool(Session("ObsObrigatorio")) AndAlso txtObservacao.Text.Trim = "" Then

                lblResposta.Text = "Preencha a Observação corretamente."
                lblResposta.ForeColor = System.Drawing.Color.Red
                lblResposta.Visible = True
                txtObservacao.Focus()
                Return False

            ElseIf Not CDate(txtDataFim.Text) >= CDate(txtDataIni.Text) Then

                lblResposta.Text = "A Data Final não pode ser menor que a Data Inicial."
                lblResposta.ForeColor = System.Drawing.Color.Red
                lblResposta.Visible = True
                txtDataIni.Focus()
                Return False

            End If

        End If

        ' The closing-date check comes last because it needs both dates already known to parse.
        Return ConsisteDataFechamento()

    End Function

    Private Function ConsisteDataFechamento() As Boolean

        Dim objBanco As New BancoDeDados(Server.MapPath("..\"))
        Dim conn As Secullum.DBA.IDBConnection = objBanco.RetornaConexao()

        ' The closing date is read for the employee shown in the header, and the first row is
        ' used.
        Dim dt As DataTable = conn.RetornaTabela("select web_data_fechamento from funcionarios where id = " & cabecalho.IDFuncionario, 0)
        Dim dtFechamento As Date = Date.MinValue

        ' A null column leaves Date.MinValue, which the next test treats as no closing date.
        If dt.Rows(0)(0) IsNot DBNull.Value Then dtFechamento = CDate(dt.Rows(0)(0))

        ' A request is refused if either end of the range falls on or before the closing date. For
        ' example, with closing day D, a range starting on D+1 passes and one starting on D fails.
        If dtFechamento <> Date.MinValue AndAlso (dtFechamento >= CDate(txtDataIni.Text) Or dtFechamento >= CDate(txtDataFim.Text)) Then

            lblResposta.Text = "Não é possível alterar batidas de um dia anterior ao período encerrado"
            lblResposta.ForeColor = System.Drawing.Color.Red
            txtDataIni.Focus()
            Return False

        End If

        ' Clears any earlier error so a successful save starts from an empty message.
        lblResposta.Text = ""
        Return True

    End Function

    Protected Sub lnkSalvar_Command(sender As Object, e As System.Web.UI.WebControls.CommandEventArgs) Handles lnkSalvar.Command

        If Not ConsisteDados() Then Exit Sub

        ' Rows target the logged-in user unless the header has a positive employee id.
        ' solicitante_id below always records the session user.
        Dim usuarioID As Integer = CInt(Session("UsuarioID"))

        If cabecalho.IDFuncionario > 0 Then

            usuarioID = cabecalho.IDFuncionario

        End If

        Dim obj As New Gerais(Server.MapPath("..\"))
        obj.TestaJustificativa(txtJustificativa.Text)

        Dim objBanco As New BancoDeDados(Server.MapPath("..\"))
        Dim conn As Secullum.DBA.IDBConnection = objBanco.RetornaConexao()
        Dim dt As DataTable
        ' Days is the whole-day difference, and the upper bound is inclusive. A start and end two
        ' days apart give i = 0, 1, 2, so three rows are written.
        For i As Integer = 0 To CDate(txtDataFim.Text).Subtract(CDate(txtDataIni.Text)).Days

            ' Looks for a row for the same employee, day and AlterarPonto type whose data_aceite
            ' is null. If one exists it is updated instead of a second row being inserted.
            dt = objBanco.RetornaTabela("select id from web_acoes where data_aceite is null and funcionario_id = " & usuarioID & " and tipo = " & CInt(TipoAcao.AlterarPonto).ToString & " and data = " & objBanco.DataSQL(CDate(txtDataIni.Text).AddDays(i)))

            Try

                If dt.Rows.Count = 0 Then

                    conn.Inicia_Insert("web_acoes")
                    conn.Insere_Campo("funcionario_id", usuarioID, Secullum.DBA.TiposCampos.Inteiro)
                    conn.Insere_Campo("data", CDate(txtDataIni.Text).AddDays(i), Secullum.DBA.TiposCampos.Data)
                    conn.Insere_Campo("tipo", CInt(TipoAcao.AlterarPonto), Secullum.DBA.TiposCampos.Inteiro)

                Else

                    conn.Inicia_Update("web_acoes")
                    conn.Insere_Where("id", dt.Rows(0)("id"), Secullum.DBA.TiposCampos.Inteiro, "=")

                End If

                ' These fields follow the insert/update branch, so both paths set the same
                ' columns. All six entry and exit columns carry the justification text, while
                ' ajuste and abono2 to abono4 are given Nothing.
                conn.Insere_Campo("entrada1", txtJustificativa.Text, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("saida1", txtJustificativa.Text, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("entrada2", txtJustificativa.Text, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("saida2", txtJustificativa.Text, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("entrada3", txtJustificativa.Text, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("saida3", txtJustificativa.Text, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("ajuste", Nothing, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("abono2", Nothing, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("abono3", Nothing, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("abono4", Nothing, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("obs_tela", txtObservacao.Text, Secullum.DBA.TiposCampos.Texto)
                conn.Insere_Campo("visto", False, Secullum.DBA.TiposCampos.Booleano)
                conn.Insere_Campo("data_solicitacao", Now, Secullum.DBA.TiposCampos.Data)
                conn.Insere_Campo("solicitante_id", Session("UsuarioID"), Secullum.DBA.TiposCampos.Inteiro)

                ' Runs the statement built on conn for this day, so each day is saved separately.
                ' A failure part-way leaves the earlier days already written.
                conn.Atualiza()

            Finally

                ' Disposes the lookup table on every pass, including when the write throws.
                If dt IsNot Nothing Then

                    dt.Dispose()

                End If

            End Try

        Next

        ' The form is cleared and success reported only after every day in the range has been
        ' written.
        txtDataIni.Text = ""
        txtDataFim.Text = ""
        txtJustificativa.Text = ""
        txtObservacao.Text = ""
        lblResposta.Text = "Solicitação de lançamento de justificativa enviada com êxito"
        lblResposta.ForeColor = System.Drawing.Color.Green

    End Sub

#End Region

    Protected Sub txtDataIni_TextChanged(sender As Object, e As EventArgs) Handles txtDataIni.TextChanged

        ' Change events are raised before the save command in the same postback, so whatever
        ' CorrigeData does to the box happens before ConsisteDados reads it.
        Gerais.CorrigeData(txtDataIni)

    End Sub

    Protected Sub txtDataFim_TextChanged(sender As Object, e As EventArgs) Handles txtDataFim.TextChanged

        Gerais.CorrigeData(txtDataFim)

    End Sub

End Class
