' Shows one employee's on-call ("sobre aviso") records for a chosen date range in a grid and files
' requests to add, change or delete them. Records are never written here; every save inserts or
' updates a row in web_acoes whose tipo names the requested action and whose referencia_id points
' at the record. HabilitaDados keeps the action links inert until CarregaDados loads a valid
' range. The edit form is opened by lnkIncluir_Click or Alterar and saved by lnkConcluir_Click
' once ConsisteDados passes. hidID carries the edited id across postbacks, with 0 meaning a new
' record, and hidCalendario tells the shared calendar which box gets the picked date.
Imports System.Web.HttpContext
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports System.Linq
Imports System.Data
Imports System.Data.SqlClient
Imports System.Web
Imports System.Web.HttpServerUtility
Imports System.Web.SessionState.HttpSessionState
Imports System.Web.Profile


Partial Class Paginas_pgSobreAviso
    Inherits PaginaPadrao

    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Shadows the inherited member so page code gets the request's profile typed as
    ''' DefaultProfile; CType throws if the profile is of any other type.
    ''' </summary>
    Protected Shadows ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            ' Return the profile context from the current HTTP request
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected Shadows ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            ' Return the HttpApplication context from the current HTTP request
            Return Context.ApplicationInstance
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        ' Checked on every request, postbacks included; the redirect ends the request, so no save
        ' runs without the permission.
        If Not CType(Session("UsuarioAltera"), Boolean) Then Response.Redirect("~/Paginas/pgCalculos.aspx")

        ' The first request shows an empty grid with disabled links; on postbacks, panel and link
        ' state is left to the event handlers.
        If Not Page.IsPostBack Then

            Call HabilitaDados(False)

        End If

    End Sub

    ' Mono restores these divs' style attribute from view state but not their Style collection, so
    ' a display set back to the markup's value would be dropped: read the attribute again first.
    Protected Sub Page_PreLoad(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.PreLoad
        divDados.Attributes("style") = divDados.Attributes("style")
        divCalendario.Attributes("style") = divCalendario.Attributes("style")
    End Sub

    Private Sub CarregaDados()

        ' Set when any range check fails; the grid then stays empty, because the
        ' HabilitaDados(False) call below already cleared its data source.
        Dim consisteDatas As Boolean = False

        ' Resetting first means a failed check leaves the links disabled. Only a fully valid range
        ' reaches HabilitaDados(True). HabilitaDados also clears the message, so it has to run
        ' before the messages below are written.
        Call HabilitaDados(False)

        'Refaz uma consistencia leve
        If Not IsDate(txtDataIni.Text) Then
            Resposta("Preencha a data inicial corretamente", True)
            txtDataIni.Focus()
            consisteDatas = True
        ElseIf Not IsDate(txtDataFim.Text) Then
            Resposta("Preencha a data final corretamente", True)
            txtDataFim.Focus()
            consisteDatas = True
        ElseIf CDate(txtDataIni.Text) > CDate(txtDataFim.Text) Then
            Resposta("A data inicial não pode ser maior do que a data final", True)
            txtDataIni.Focus()
            consisteDatas = True
        End If

        If Not consisteDatas Then

            'habilita os dados
            Call HabilitaDados(True)

            Dim Dados As DataTable
            Dim BD As New BancoDeDados(Server.MapPath("..\"))
            With BD
                ' Both bounds are inclusive. Ordering by data then inicio keeps row order stable
                ' between reloads, so the page index set in grvGrade_PageIndexChanging selects the
                ' same slice each time.
                Dados = .RetornaTabela("select id, data, inicio, fim from sobre_aviso where funcionario_id = " + cabecalho.IDFuncionario.ToString +
                                       " and data >= " + BD.DataSQL(CDate(txtDataIni.Text)) + " and data <= " + BD.DataSQL(CDate(txtDataFim.Text)) + "order by data, inicio")
                If Dados.Rows.Count > 0 Then
                    divAviso.Visible = False
                    grvGrade.DataSource = Dados
                Else
                    lblAviso.Text = "Dados não encontrados"
                    divAviso.Visible = True
                    grvGrade.DataSource = Nothing
                End If
            End With

        End If

        ' Binding runs on every path, so a failed check or an empty result leaves the grid with no
        ' rows for lnkAlterar and lnkExcluir to scan.
        grvGrade.DataBind()

    End Sub

    ''' <summary>
    ''' Each of the three image buttons puts the calendar beside its own box and stores its key in
    ''' hidCalendario. Clearing SelectedDate means picking the same day as last time still counts as
    ''' a change and raises SelectionChanged.
    ''' </summary>
    Protected Sub imbCalendarioIni_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles imbCalendarioIni.Click

        'mostra o calendario
        divCalendario.Style("top") = "150px"
        divCalendario.Style("left") = "185px"
        calendario.SelectedDate = Nothing
        hidCalendario.Value = "ini"
        divCalendario.Style("display") = ""

    End Sub

    Protected Sub imbCalendarioFim_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles imbCalendarioFim.Click

        'mostra o calendario
        divCalendario.Style("top") = "150px"
        divCalendario.Style("left") = "330px"
        calendario.SelectedDate = Nothing
        hidCalendario.Value = "fim"
        divCalendario.Style("display") = ""

    End Sub

    Protected Sub imbData_Click(sender As Object, e As System.Web.UI.ImageClickEventArgs) Handles imbData.Click

        'mostra o calendario
        divCalendario.Style("top") = "212px"
        divCalendario.Style("left") = "387px"
        calendario.SelectedDate = Nothing
        hidCalendario.Value = "data"
        divCalendario.Style("display") = ""

    End Sub

    Protected Sub calendario_SelectionChanged(sender As Object, e As System.EventArgs) Handles calendario.SelectionChanged

        ' Written in dd/MM/yyyy, the same format Alterar uses. An unknown key fills no box but
        ' still hides the calendar.
        Select Case hidCalendario.Value

            Case "ini"

                txtDataIni.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")

            Case "fim"

                txtDataFim.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")

            Case "data"

                txtData.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")

        End Select

        'esconde o calendario
        divCalendario.Style("display") = "none"

    End Sub

    Protected Sub lnkCalendarioFechar_Click(sender As Object, e As System.EventArgs) Handles lnkCalendarioFechar.Click

        divCalendario.Style("display") = "none"

    End Sub

    ''' <summary>
    ''' The grid is bound by hand rather than through a data source control, so changing the page
    ''' means re-running the range checks and the query at the new index.
    ''' </summary>
    Protected Sub grvGrade_PageIndexChanging(sender As Object, e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grvGrade.PageIndexChanging

        grvGrade.PageIndex = e.NewPageIndex
        Call CarregaDados()

    End Sub

    Protected Sub txtDataIni_TextChanged(sender As Object, e As System.EventArgs) Handles txtDataIni.TextChanged

        ' Changing either range bound throws away the loaded grid, so no action can run against
        ' rows from the old range until Atualizar is clicked again.
        Call Gerais.CorrigeData(txtDataIni)
        Call HabilitaDados(False)

    End Sub

    Protected Sub txtDataFim_TextChanged(sender As Object, e As System.EventArgs) Handles txtDataFim.TextChanged

        Call Gerais.CorrigeData(txtDataFim)
        Call HabilitaDados(False)

    End Sub

    ''' <summary>
    ''' Only the date is normalised here; this is the form's field, not a range bound, so the grid
    ''' stays loaded.
    ''' </summary>
    Protected Sub txtData_TextChanged(sender As Object, e As System.EventArgs) Handles txtData.TextChanged

        Call Gerais.CorrigeData(txtData)

    End Sub

    Protected Sub lnkAtualizar_Click(sender As Object, e As System.EventArgs) Handles lnkAtualizar.Click

        ' The client script habilitaTudo runs after the partial postback completes, registered
        ' against the updData panel.
        Call CarregaDados()

        'EXECUTO DEPOIS DE TODAS AS MUDANÇAS DE DADOS
        ScriptManager.RegisterStartupScript(updData, updData.GetType, "hab", "habilitaTudo()", True)

    End Sub

    Protected Sub lnkIncluir_Click(sender As Object, e As System.EventArgs) Handles lnkIncluir.Click

        'primeiro limpa os campos
        Call Resposta("", False)

        txtData.Text = ""
        txtInicio.Text = ""
        txtFim.Text = ""
        txtObs.Text = ""

        ' lnkConcluir_Click reads this value as an Integer, and any value above 0 means it edits
        ' that record, so it must be reset for inclusion.
        hidID.Value = "0"

        'mostra o div
        divDados.Style("display") = ""

    End Sub

    Protected Sub lnkCancelar_Click(sender As Object, e As System.EventArgs) Handles lnkCancelar.Click

        ' Only hides the form. Fields and hidID keep their values, but the next Incluir or Alterar
        ' overwrites them.
        divDados.Style("display") = "none"

    End Sub

    'FUNCAO UTILIZADA APENAS NOS BOTÕES DE EXCLUIR, ALTERAR E AO CONCLUIR NO MODO DE INSERCAO
    Private Function ConsisteDataFechamento(ByVal data_testar As Date) As Boolean

        ' Returns False only when a closing date is set and falls on or after data_testar. For
        ' example, with a closing date on the 31st, a record on the 31st is blocked and one on the
        ' next day is allowed. A null column becomes MinValue, which means no limit.
        Dim DataFech As Date
        Dim dadosF As DataTable
        Dim BD As New BancoDeDados(Server.MapPath("..\"))

        'TEM QUE CONSISTIR UMA DATA MAIOR OU IGUAL AO PERIODO DE FECHAMENTO
        Dim conx As Secullum.DBA.IDBConnection = BD.RetornaConexao
        ' The header's employee id has to match a funcionarios row, since Rows(0) is read without
        ' a row count check.
        dadosF = conx.RetornaTabela("select web_data_fechamento from funcionarios where id = " + cabecalho.IDFuncionario.ToString, 0)

        DataFech = Date.MinValue
        If dadosF.Rows(0).Item(0) IsNot DBNull.Value Then
            DataFech = CDate(dadosF.Rows(0).Item(0))
        End If

        'só permite alterações a partir da data de fechamento
        If DataFech <> Date.MinValue AndAlso DataFech >= data_testar Then
            Return False
        Else
            Return True
        End If

    End Function

    ''' <summary>
    ''' Each check, on failure, writes its message, focuses the offending box and returns False.
    ''' Checks stop at the first failure, and the database-backed closing-date check comes last.
    ''' </summary>
    Private Function ConsisteDados() As Boolean

        Dim BD As New BancoDeDados(Server.MapPath("..\"))
        If Not IsDate(txtData.Text) Then
            Resposta("Preencha a data corretamente", True)
            txtData.Focus()
            Return False
        ElseIf IsDate(txtDataIni.Text) And IsDate(txtDataFim.Text) AndAlso ((CDate(txtData.Text) > CDate(txtDataFim.Text)) Or (CDate(txtData.Text) < CDate(txtDataIni.Text))) Then
            Resposta("A data está fora do período específicado", True)
            txtData.Focus()
            Return False
        ElseIf Not IsDate(txtInicio.Text) Then
            Resposta("Preencha a hora inicial corretamente", True)
            txtInicio.Focus()
            Return False
        ElseIf Not IsDate(txtFim.Text) Then
            Resposta("Preencha a hora final corretamente", True)
            txtFim.Focus()
            Return False
        End If

        ' Trimming and the 200-character cut are written back to the box, so lnkConcluir_Click
        ' saves exactly the text checked below.
        txtObs.Text = txtObs.Text.Trim()
        If txtObs.Text.Length > 200 Then txtObs.Text = txtObs.Text.Substring(0, 200)

        If Session("ObsObrigatorio") AndAlso (txtObs.Text = "") Then
            Resposta("Preencha a Observações corretamente", True)
            txtObs.Focus()
            Return False
        ElseIf txtObs.Text.Contains("""") Or txtObs.Text.Contains("'") Then
            Resposta("O campo Observações possui caracteres inválidos", True)
            txtObs.Focus()
            Return False
        ElseIf Not ConsisteDataFechamento(CDate(txtData.Text)) Then
            Resposta("Não é possível fazer solicitações em um dia anterior ao período encerrado", True)
            txtData.Focus()
            Return False
        Else
            Return True
        End If

    End Function

    Protected Sub lnkConcluir_Click(sender As Object, e As System.EventArgs) Handles lnkConcluir.Click

        'verifica se as informações estão corretas
        If Not ConsisteDados() Then Exit Sub

        Dim IDFunc As Integer = cabecalho.IDFuncionario

        'altera ou inclui?
        Dim id_alterar As Integer = hidID.Value
        ' One connection builds one statement: Inicia_Update or Inicia_Insert is chosen below, the
        ' shared Insere_Campo list fills it, and Atualiza runs it. That order must hold.
        Dim conx As Secullum.DBA.IDBConnection = New BancoDeDados(Server.MapPath("..\")).RetornaConexao()

        'ALTERA
        If id_alterar > 0 Then

            'O REGISTRO TEM QUE PERTENCER AO FUNCIONARIO
            Using dtReg As DataTable = conx.RetornaTabela("select id from sobre_aviso where id = " + id_alterar.ToString +
                                                          " and funcionario_id = " + IDFunc.ToString, 0)
                ' The ownership check stops an id belonging to another employee before any
                ' statement is started.
                If dtReg.Rows.Count = 0 Then
                    Call Resposta("Registro não encontrado", True)
                    Exit Sub
                End If
            End Using

            'VERIFICA SE JA HA ALTERAS NESTA DATA
            Using dtCons As DataTable = conx.RetornaTabela("select id from web_acoes where referencia_id = " + id_alterar.ToString +
                                                           " and (tipo = " + CInt(TipoAcao.SobreAvisoAlterar).ToString + " or tipo = " + CInt(TipoAcao.SobreAvisoExcluir).ToString + ") and data_aceite is null", 0)
                ' A pending alter or delete request for this record (data_aceite null) is
                ' overwritten in place, so repeated edits reuse that row. If several rows match,
                ' only the first is updated.
                If dtCons.Rows.Count > 0 Then
                    'altera
                    conx.Inicia_Update("web_acoes")
                    conx.Insere_Where("id", CInt(dtCons.Rows(0)("id")), Secullum.DBA.TiposCampos.Int, "=")
                Else
                    'INSERE UMA ALTERACAO

                    conx.Inicia_Insert("web_acoes")
                End If
            End Using

        Else
            'INSERE NORMALMENTE
            conx.Inicia_Insert("web_acoes")

        End If

        ' The same full column set is written for insert and update. An update therefore replaces
        ' every field of the pending request, and this can turn a pending delete into an alter.
        conx.Insere_Campo("funcionario_id", IDFunc, Secullum.DBA.TiposCampos.Int)
        conx.Insere_Campo("data", CDate(txtData.Text), Secullum.DBA.TiposCampos.DataHora)
        'Entradas e saidas, entrada e saida 
        conx.Insere_Campo("entrada1", txtInicio.Text, Secullum.DBA.TiposCampos.StrSQL)
        conx.Insere_Campo("saida1", txtFim.Text, Secullum.DBA.TiposCampos.StrSQL)
        ' Unused time slots and the ajuste/abono columns are written as empty strings.
        conx.Insere_Campo("entrada2", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
        conx.Insere_Campo("saida2", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
        conx.Insere_Campo("entrada3", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
        conx.Insere_Campo("saida3", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
        'Ajuste de Calculo(valor minutos), abono 2, abono 3, abono 4, observação, visto? e dataHora Solicitacao
        conx.Insere_Campo("ajuste", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
        conx.Insere_Campo("abono2", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
        conx.Insere_Campo("abono3", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
        conx.Insere_Campo("abono4", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
        conx.Insere_Campo("obs_tela", txtObs.Text, Secullum.DBA.TiposCampos.StrSQL)
        conx.Insere_Campo("visto", False, Secullum.DBA.TiposCampos.Bit)
        ' visto is reset and data_solicitacao is refreshed on every save, so an overwritten
        ' request looks newly submitted.
        conx.Insere_Campo("data_solicitacao", Now, Secullum.DBA.TiposCampos.DataHora)
        ' A new record has no sobre_aviso row yet, so its request carries a null referencia_id.
        If id_alterar > 0 Then
            conx.Insere_Campo("tipo", CInt(TipoAcao.SobreAvisoAlterar), Secullum.DBA.TiposCampos.Int)
            conx.Insere_Campo("referencia_id", id_alterar, Secullum.DBA.TiposCampos.Int)
        Else
            conx.Insere_Campo("tipo", CInt(TipoAcao.SobreAvisoIncluir), Secullum.DBA.TiposCampos.Int)
            conx.Insere_Campo("referencia_id", DBNull.Value, Secullum.DBA.TiposCampos.Int)
        End If
        ' The requester is the logged-in user from the session. The funcionario_id written above
        ' comes from the header selection instead.
        conx.Insere_Campo("solicitante_id", Session("UsuarioID"), Secullum.DBA.TiposCampos.Int)

        conx.Atualiza()

        'esconde o div
        divDados.Style("display") = "none"

        ' The grid is not reloaded, because only a request was stored and the listed record is
        ' unchanged.
        Call Resposta("Solicitação enviada com êxito", False)

    End Sub

    Protected Sub lnkAlterarGrid_Click(sender As Object, e As EventArgs)

        ' The link's CommandArgument holds the record id as text; passing it to Alterar converts
        ' it to Integer.
        Call Alterar(CType(sender, LinkButton).CommandArgument)

    End Sub

    Private Sub Alterar(ByVal SobreAvisoID As Integer)

        Dim BD As New BancoDeDados(Server.MapPath("..\"))

        'primeiro limpa os campos
        Call Resposta("", False)

        ' Filtering by the header's employee means an id from another employee yields "Registro
        ' não encontrado".
        Using dtDados As DataTable = BD.RetornaTabela("select data, inicio, fim from sobre_aviso where id = " + SobreAvisoID.ToString +
                                                      " and funcionario_id = " + cabecalho.IDFuncionario.ToString)
            'EXISTE O REGISTRO
            If dtDados.Rows.Count > 0 Then

                ' Checks the record's stored date. The new date typed into the form is checked
                ' again by ConsisteDados on save.
                If Not ConsisteDataFechamento(dtDados.Rows(0).Item("data")) Then
                    Call Resposta("Não é possível alterar dados anteriores a data de fechamento", True)
                Else

                    txtData.Text = CDate(dtDados.Rows(0)("data")).ToString("dd/MM/yyyy")
                    ' inicio and fim are copied as their ToString text, so the form shows whatever
                    ' string form the column holds.
                    txtInicio.Text = dtDados.Rows(0)("inicio").ToString
                    txtFim.Text = dtDados.Rows(0)("fim").ToString
                    ' Observations are not read from the table, so every edit starts with an empty
                    ' note.
                    txtObs.Text = ""

                    hidID.Value = SobreAvisoID.ToString

                    'mostra o div
                    divDados.Style("display") = ""
                    ' Refreshing the form's panel is needed for the shown div to reach the browser
                    ' during a partial postback.
                    updDados.Update()

                End If

            Else
                'REGISTRO NÃO ENCONTRADO
                Call Resposta("Registro não encontrado", True)
            End If
        End Using
    End Sub

    Protected Sub lnkAlterar_Click(sender As Object, e As System.EventArgs) Handles lnkAlterar.Click

        ' Encodes the selection: 0 means none, -1 means more than one, and any other value is the
        ' single selected id. This works only while ids are positive.
        Dim selecionados As Integer = 0

        For Each linha As GridViewRow In grvGrade.Rows

            ' Controls(1) of cell 0 is taken as the row's CheckBox and Controls(1) of cell 1 as
            ' its LinkButton. Changing the template layout breaks these casts.
            If CType(linha.Cells(0).Controls(1), CheckBox).Checked Then

                If selecionados = 0 Then

                    selecionados = CType(linha.Cells(1).Controls(1), LinkButton).CommandArgument
                Else
                    selecionados = -1
                    Exit For
                End If

            End If

        Next

        If selecionados = 0 Then

            Call Resposta("Selecione um item para alterar", True)

        ElseIf selecionados = -1 Then

            Call Resposta("Selecione apenas um item para alterar", True)

        Else

            Call Alterar(selecionados)

        End If

    End Sub

    ''' <summary>
    ''' Every checked row becomes its own request, saved with its own Atualiza. If a row in the
    ''' closed period stops the loop, rows handled before it stay saved.
    ''' </summary>
    Protected Sub lnkExcluir_Click(sender As Object, e As System.EventArgs) Handles lnkExcluir.Click

        Dim selecionado As Boolean = False
        Dim PeriodoEncerrado As Boolean = False

        Dim conx As Secullum.DBA.IDBConnection = New BancoDeDados(Server.MapPath("..\")).RetornaConexao()
        Dim IDFunc As Integer = cabecalho.IDFuncionario


        'percorre as linha do Grid até achar um registro marcado, assim que achar já pode gravar e excluir 
        For Each linha As GridViewRow In grvGrade.Rows

            If CType(linha.Cells(0).Controls(1), CheckBox).Checked Then

                selecionado = True 'Registro Selecionado

                Dim IDExcluir As Integer = CType(linha.Cells(1).Controls(1), LinkButton).CommandArgument
                ' The date is parsed from the link's displayed text, so the grid must render that
                ' column in a format CDate accepts.
                Dim dataExc As Date = CDate(CType(linha.Cells(1).Controls(1), LinkButton).Text)

                'Consiste se pode excluir
                If Not ConsisteDataFechamento(dataExc) Then
                    PeriodoEncerrado = True
                    Exit For
                End If

                'VERIFICA SE JA HA ALTERAS NESTA DATA
                Using dtCons As DataTable = conx.RetornaTabela("select id from web_acoes where referencia_id = " + IDExcluir.ToString +
                                                               " and (tipo = " + CInt(TipoAcao.SobreAvisoAlterar).ToString + " or tipo = " + CInt(TipoAcao.SobreAvisoExcluir).ToString + ") and data_aceite is null", 0)
                    If dtCons.Rows.Count > 0 Then
                        'altera
                        conx.Inicia_Update("web_acoes")
                        conx.Insere_Where("id", CInt(dtCons.Rows(0)("id")), Secullum.DBA.TiposCampos.Int, "=")
                    Else
                        conx.Inicia_Insert("web_acoes")
                    End If
                End Using

                ' A delete request carries empty times and no note; referencia_id identifies the
                ' record to remove.
                conx.Insere_Campo("funcionario_id", IDFunc, Secullum.DBA.TiposCampos.Int)
                conx.Insere_Campo("data", dataExc, Secullum.DBA.TiposCampos.DataHora)
                'Entradas e saidas, entrada e saida 
                conx.Insere_Campo("entrada1", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("saida1", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("entrada2", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("saida2", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("entrada3", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("saida3", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                'Ajuste de Calculo(valor minutos), abono 2, abono 3, abono 4, observação, visto? e dataHora Solicitacao
                conx.Insere_Campo("ajuste", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("abono2", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("abono3", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("abono4", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("obs_tela", String.Empty, Secullum.DBA.TiposCampos.StrSQL)
                conx.Insere_Campo("visto", False, Secullum.DBA.TiposCampos.Bit)
                conx.Insere_Campo("data_solicitacao", Now, Secullum.DBA.TiposCampos.DataHora)
                conx.Insere_Campo("tipo", CInt(TipoAcao.SobreAvisoExcluir), Secullum.DBA.TiposCampos.Int)
                conx.Insere_Campo("referencia_id", IDExcluir, Secullum.DBA.TiposCampos.Int)

                conx.Atualiza()

            End If

        Next

        ' The closed-period message takes priority, so when the loop ended early only that error
        ' is shown, even if earlier rows were saved.
        If PeriodoEncerrado Then
            Call Resposta("Não é possível excluir horas sobre aviso anteriores ao período encerrado", True)
        ElseIf Not selecionado Then
            Call Resposta("Selecione algum item para excluir", True)
        Else
            Call Resposta("Solicitação de exclusão enviada com êxito", False)
        End If

    End Sub

    ''' <summary>
    ''' Red marks an error and green a success. An empty text just clears the label.
    ''' </summary>
    Private Sub Resposta(ByVal resp As String, ByVal erro As Boolean)

        If erro Then
            lblResposta.ForeColor = Drawing.Color.Red
        Else
            lblResposta.ForeColor = Drawing.Color.Green
        End If

        lblResposta.Text = resp
        ' Refreshing the message panel lets the text change show up during a partial postback
        ' raised from any other panel.
        updResposta.Update()

    End Sub

    ''' <summary>
    ''' Choosing another employee in the header discards the grid loaded for the previous one.
    ''' </summary>
    Protected Sub cabecalho_SelectedIndexChanged() Handles cabecalho.SelectedIndexChanged

        Call HabilitaDados(False)

    End Sub

    ''' <summary>
    ''' Toggles the three action links, and on disable it also clears the grid and closes the form.
    ''' The three panels are refreshed together so the browser shows a consistent state after a
    ''' partial postback.
    ''' </summary>
    Private Sub HabilitaDados(ByVal habilitar As Boolean)

        ' Clears any message already set in this request, which is why callers write their own
        ' messages only after calling this.
        Call Resposta("", True)
        Call Gerais.DesabilitaLink(lnkIncluir, habilitar)
        Call Gerais.DesabilitaLink(lnkAlterar, habilitar)
        Call Gerais.DesabilitaLink(lnkExcluir, habilitar)

        'DESABILITO OS DADOS
        If Not habilitar Then

            ' Binding Nothing leaves zero rows, so the alter and delete loops find nothing
            ' selected.
            grvGrade.DataSource = Nothing
            grvGrade.DataBind()

            'esconde a grade e mostra o aviso
            lblAviso.Text = "Clique em Atualizar para carregar os dados"
            divAviso.Visible = True

            'fecha o formulario
            divDados.Style("display") = "none"

            'deixo os botões sem funcoes
            lnkIncluir.OnClientClick = "return false"
            lnkAlterar.OnClientClick = "return false"
            lnkExcluir.OnClientClick = "return false"

        Else

            'libera os botões
            lnkIncluir.OnClientClick = ""
            lnkAlterar.OnClientClick = ""

            'ASP.NET não aceita quotes e uso de acentos no client side
            lnkExcluir.OnClientClick = "return confirm('Deseja excluir as linhas selecionadas?')"

        End If

        updBotoes.Update()
        updGrade.Update()
        updDados.Update()

    End Sub

End Class
