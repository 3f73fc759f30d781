Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Drawing

Partial Class Paginas_pgAbonosParciais
    Inherits PaginaPadrao
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Runs on every request, postbacks included, in this order: it registers the client submit
    ''' hook once under the key OnSubmitScript, then sends users without the UsuarioAltera session
    ''' flag to pgCalculos before any click handler can run. The calendar panel is hidden only on
    ''' the first load, so on postbacks its visibility carries over from view state.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not (Me.Page.ClientScript.IsOnSubmitStatementRegistered(Me.GetType(), "OnSubmitScript")) Then
            Dim sScript As String
            ' The statement acts only when the client variable atualizou is truthy. It then runs
            ' the page validators if ValidatorOnSubmit exists and cancels the submit when they
            ' fail; otherwise it disables the save link so a second click cannot post the form
            ' again.
            sScript = "if (atualizou) { " & _
                            "if (typeof(ValidatorOnSubmit) == 'function' && ValidatorOnSubmit() == false) return false; " & _
                            "else { " & _
                                "var myCtl = document.getElementById('" & lnkSalvar.ClientID & "'); " & _
                                "myCtl.disabled = true; } " & _
                            "} "
            Me.Page.ClientScript.RegisterOnSubmitStatement(Me.GetType(), "OnSubmitScript", sScript)
        End If

        'sair caso o usuário não possa alterar marcações (em toda requisição, postbacks também)
        If CBool(Session("UsuarioAltera")) = False Then
            Response.Redirect("~/Paginas/pgCalculos.aspx")
            Exit Sub
        End If

        If Not Page.IsPostBack Then
            divCalendario.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Rejects a date on or before the employee's web_data_fechamento, read for
    ''' cabecalho.IDFuncionario. For example, with that column at day 31, day 31 fails and day 32 of
    ''' the sequence passes. A null column leaves dataWeb at Nothing, so the check passes. It reads
    ''' Rows(0), so it expects the employee row to exist, and it converts txtData, which
    ''' ConsisteDados has already checked as a date.
    ''' </summary>
    Private Function ConsisteDataFechamento() As Boolean
        Dim bd As BancoDeDados = New BancoDeDados(Server.MapPath("..\"))
        Dim dba As Secullum.DBA.IDBConnection = bd.RetornaConexao()
        Dim dtWeb As DataTable = dba.RetornaTabela("select web_data_fechamento from funcionarios where id = " & cabecalho.IDFuncionario, 0)
        Dim dataWeb As Date = Nothing

        If dtWeb.Rows(0).Item(0) IsNot DBNull.Value Then
            dataWeb = CDate(dtWeb.Rows(0).Item(0))
        End If

        If dataWeb <> Nothing AndAlso dataWeb >= CType(txtData.Text, Date) Then
            lblResposta.Text = "Não é possível alterar batidas de um dia anterior ao período encerrado"
            lblResposta.ForeColor = Drawing.Color.Red
            txtData.Focus()
            Return False
        Else
            lblResposta.Text = ""
            Return True
        End If
    End Function

    ''' <summary>
    ''' Checks the fields in a fixed order and stops at the first failure, which writes a red
    ''' message, focuses that field and returns False. The date and time checks come before
    ''' ConsisteDataFechamento, because that function converts txtData without checking it.
    ''' </summary>
    Private Function ConsisteDados() As Boolean
        Dim bd As BancoDeDados = New BancoDeDados(Server.MapPath("..\"))

        If bd.AntiSQLIn(txtObservacao.Text) Then
            lblResposta.Text = "O campo observações possui caracteres inválidos"
            lblResposta.ForeColor = Drawing.Color.Red
            txtObservacao.Focus()
            Return False
        ElseIf txtObservacao.Text.Length > txtObservacao.MaxLength Then
            lblResposta.Text = String.Format("O campo observações deve ter tamanho máximo de {0} caracteres", txtObservacao.MaxLength)
            lblResposta.ForeColor = Drawing.Color.Red
            txtObservacao.Focus()
            Return False
        ElseIf bd.AntiSQLIn(txtJustificativa.Text) Then
            lblResposta.Text = "O campo justificativa possui caracteres inválidos"
            lblResposta.ForeColor = Drawing.Color.Red
            txtJustificativa.Focus()
            Return False
        ElseIf Not IsDate(txtData.Text) Then
            lblResposta.Text = "Preencha a data corretamente"
            lblResposta.ForeColor = Drawing.Color.Red
            txtData.Focus()
            Return False
        ElseIf Not IsDate(txtHoraIni.Text) Then
            lblResposta.Text = "Preencha a hora inicial corretamente"
            lblResposta.ForeColor = Drawing.Color.Red
            txtHoraIni.Focus()
            Return False
        ElseIf Not IsDate(txtHoraFim.Text) Then
            lblResposta.Text = "Preencha a hora final corretamente"
            lblResposta.ForeColor = Drawing.Color.Red
            txtHoraFim.Focus()
            Return False
        ElseIf txtJustificativa.Text.Trim = "" OrElse IsNumeric(txtJustificativa.Text.Substring(0, 1)) Then
            lblResposta.Text = "Preencha a justificativa corretamente"
            lblResposta.ForeColor = Drawing.Color.Red
            txtJustificativa.Focus()
            Return False
        Else
            If CBool(Session("PermissaoNovasJust")) = False Then
                ' Without the PermissaoNovasJust flag, the text must match an existing
                ' justification name, compared in upper case, so "médico" matches "MÉDICO". Single
                ' quotes are doubled to keep the literal well formed.
                Dim dt As DataTable = bd.RetornaTabela("select nome from justificativas where ucase(nome) = '" & txtJustificativa.Text.ToUpper.Replace("'", "''") & "'")
                If dt.Rows.Count = 0 Then
                    lblResposta.Text = "Preencha uma justificativa já existente"
                    lblResposta.ForeColor = Drawing.Color.Red
                    txtJustificativa.Focus()
                    Return False
                End If
            End If

            ' Only when ObsObrigatorio is set does a blank observation fail. The closing-date
            ' check runs last, after every field has passed.
            If CBool(Session("ObsObrigatorio")) AndAlso txtObservacao.Text.Trim = "" Then
                lblResposta.Text = "Preencha a Observação corretamente."
                lblResposta.ForeColor = Drawing.Color.Red
                txtObservacao.Focus()
                Return False
            ElseIf Not ConsisteDataFechamento() Then
                Return False
            Else
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Saves only after ConsisteDados passes. When the session user's web_auto_aceitar is set, it
    ''' writes the entry straight into abonos_parciais. Otherwise it queues a request in web_acoes
    ''' with the session user as solicitante_id.
    ''' </summary>
    Protected Sub lnkSalvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSalvar.Click
        If Not ConsisteDados() Then
            Exit Sub
        End If

        ' The entry belongs to the employee shown in cabecalho when that ID is positive; otherwise
        ' it belongs to the logged-in user.
        Dim idFunc As Integer = CInt(Session("UsuarioID"))
        If cabecalho.IDFuncionario > 0 Then idFunc = cabecalho.IDFuncionario

        Dim bd As New BancoDeDados(Server.MapPath("..\"))
        Dim dba As Secullum.DBA.IDBConnection = bd.RetornaConexao()
        Dim gerais As New Gerais(Server.MapPath("..\"))
        Dim resposta As String
        Dim bd2 As BancoDeDados = New BancoDeDados(Server.MapPath("..\"))

        'Verifica se o funcionário pode lançar ajuste sem aprovação
        Dim auto As Boolean = False
        ' The auto-accept flag is read for the session user, not for idFunc. If no row comes back,
        ' auto stays False and the request path is taken.
        Using dt As DataTable = bd2.RetornaTabela("select web_auto_aceitar from funcionarios where id = " & Session("UsuarioID"))
            If dt.Rows.Count > 0 Then
                auto = CBool(dt.Rows(0).Item("web_auto_aceitar"))
            End If
        End Using

        If auto Then
            Dim idJust As Integer = gerais.idJustificativa(txtJustificativa.Text, Me.Page)
            If idJust <= 0 Then
                ' Nothing is saved: the message shows as an error and the fields stay filled.
                lblResposta.Text = "Justificativa não encontrada."
                lblResposta.ForeColor = Drawing.Color.Red
                txtJustificativa.Focus()
                Exit Sub
            Else
                dba.Inicia_Insert("abonos_parciais")
                dba.Insere_Campo("funcionario_id", idFunc, Secullum.DBA.TiposCampos.Int)
                dba.Insere_Campo("data", CDate(txtData.Text), Secullum.DBA.TiposCampos.Data)
                dba.Insere_Campo("hora_inicio", txtHoraIni.Text, Secullum.DBA.TiposCampos.Texto)
                dba.Insere_Campo("hora_fim", txtHoraFim.Text, Secullum.DBA.TiposCampos.Texto)
                dba.Insere_Campo("justificativa_id", idJust, Secullum.DBA.TiposCampos.Int)
                ' Here tipo is a boolean that is True only when the second option (index 1) is
                ' chosen. The observation text is not written to this table.
                dba.Insere_Campo("tipo", (cboTipo.SelectedIndex = 1), Secullum.DBA.TiposCampos.Boolean)
                dba.Atualiza()

                resposta = "Ajuste parcial incluído com êxito"
            End If
        Else
            dba.Inicia_Insert("web_acoes")
            dba.Insere_Campo("funcionario_id", idFunc, Secullum.DBA.TiposCampos.Int)
            dba.Insere_Campo("data", CDate(txtData.Text), Secullum.DBA.TiposCampos.Data)
            dba.Insere_Campo("entrada1", txtHoraIni.Text, Secullum.DBA.TiposCampos.Texto)
            dba.Insere_Campo("saida1", txtHoraFim.Text, Secullum.DBA.TiposCampos.Texto)
            dba.Insere_Campo("ajuste", txtJustificativa.Text, Secullum.DBA.TiposCampos.Texto)
            dba.Insere_Campo("obs_tela", txtObservacao.Text, Secullum.DBA.TiposCampos.Texto)
            ' In the request table, tipo is 1 for the first option and 2 for any other. The
            ' justification is stored as its text, not as an ID.
            If cboTipo.SelectedIndex = 0 Then
                dba.Insere_Campo("tipo", 1, Secullum.DBA.TiposCampos.Int)
            Else
                dba.Insere_Campo("tipo", 2, Secullum.DBA.TiposCampos.Int)
            End If
            ' The request time is the server's current time.
            dba.Insere_Campo("data_solicitacao", Now, Secullum.DBA.TiposCampos.Data)
            dba.Insere_Campo("solicitante_id", Session("UsuarioID"), Secullum.DBA.TiposCampos.Int)

            'Verifica se a justificativa ja existe
            gerais.TestaJustificativa(txtJustificativa.Text)

            dba.Atualiza()

            resposta = "Solicitação de ajuste parcial enviada com êxito"
        End If

        dba = Nothing
        gerais = Nothing
        bd = Nothing

        ' The form is cleared only after a save. Earlier exits, such as validation failures or a
        ' missing justification, keep what the user typed.
        txtData.Text = ""
        txtHoraIni.Text = ""
        txtHoraFim.Text = ""
        txtJustificativa.Text = ""
        txtObservacao.Text = ""
        cboTipo.SelectedIndex = 0

        lblResposta.Text = resposta
        lblResposta.ForeColor = Drawing.Color.Green
    End Sub

    ''' <summary>
    ''' Opens the calendar on the typed date when it parses; otherwise it opens on the current date.
    ''' </summary>
    Protected Sub imbCalendario_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles imbCalendario.Click
        If IsDate(txtData.Text) Then
            calendario.SelectedDate = CDate(txtData.Text)
        Else
            calendario.SelectedDate = Now
        End If
        divCalendario.Visible = True
    End Sub

    Protected Sub lnkCalendarioFechar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkCalendarioFechar.Click
        divCalendario.Visible = False
    End Sub

    Protected Sub calendario_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles calendario.SelectionChanged
        ' Writes the day first, then the month, each as two digits, then the four-digit year.
        txtData.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")

        divCalendario.Visible = False
    End Sub

    Protected Sub txtData_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles txtData.TextChanged
        ' On a postback, ASP.NET raises change events before the click event, so
        ' Gerais.CorrigeData handles the typed date before lnkSalvar_Click validates it.
        Gerais.CorrigeData(txtData)
    End Sub

End Class
