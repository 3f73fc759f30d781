Imports Secullum.DBA
Imports System.Web.UI

''' <summary>
''' Page for setting the closed-period date (web_data_fechamento) on rows of the funcionarios table,
''' for either the header's current employee or, with chkTODOS checked, every employee in the
''' header's list.
''' </summary>
Public Class Paginas_pgPeriodoEncerrado
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblCarregando As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblResposta As Global.System.Web.UI.WebControls.Label
    Protected WithEvents updResposta As Global.System.Web.UI.UpdatePanel
    Protected WithEvents cabecalho As Global.ASP.paginas_dadosusuario_ascx
    Protected WithEvents lblData As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtData As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents mskData As Global.AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents imbCalendario As Global.System.Web.UI.WebControls.ImageButton
    Protected WithEvents hidDataSalva As Global.System.Web.UI.WebControls.HiddenField
    Protected WithEvents calendario As Global.System.Web.UI.WebControls.Calendar
    Protected WithEvents lnkCalendarioFechar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents divCalendario As Global.System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents updData As Global.System.Web.UI.UpdatePanel
    Protected WithEvents chkTODOS As Global.System.Web.UI.WebControls.CheckBox
    Protected WithEvents lnkSalvar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkVoltar As Global.System.Web.UI.WebControls.LinkButton

    Protected ReadOnly Property Profile() As Web.Profile.DefaultProfile
        Get
            Return Context.Profile
        End Get
    End Property
    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    ''' <summary>
    ''' Opens the calendar on the typed date when it parses and on today otherwise, so the calendar
    ''' never starts from text that is not a date.
    ''' </summary>
    Protected Sub imbCalendario_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles imbCalendario.Click
        If IsDate(txtData.Text) Then
            calendario.SelectedDate = CDate(txtData.Text)
        Else
            calendario.SelectedDate = Date.Now
        End If
        divCalendario.Visible = True
    End Sub
    Protected Sub lnkCalendarioFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkCalendarioFechar.Click
        divCalendario.Visible = False
    End Sub
    ''' <summary>
    ''' Writes the picked date back in a fixed day/month/year format and clears any earlier message,
    ''' since that message may refer to the previous date.
    ''' </summary>
    Protected Sub calendario_SelectionChanged(ByVal sender As Object, ByVal e As EventArgs) Handles calendario.SelectionChanged
        txtData.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")
        divCalendario.Visible = False
        lblResposta.Text = ""
    End Sub
    ''' <summary>
    ''' This is the only check made before saving. The mask placeholder "__/__/____" that
    ''' cabecalho_SelectedIndexChanged writes for an empty date fails IsDate, so an employee with no
    ''' date must have one typed before saving.
    ''' </summary>
    Private Function ConsisteDados() As Boolean
        If Not IsDate(txtData.Text) Then
            lblResposta.Text = "Preencha a Data corretamente"
            lblResposta.ForeColor = Drawing.Color.Red
            Return False
        End If
        Return True
    End Function
    Protected Sub lnkSalvar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkSalvar.Click
        lblResposta.Text = ""
        If Not ConsisteDados() Then Exit Sub
        Dim erros As New List(Of String)
        'Lista de funcionários selecionados
        Dim listaIDfuncionarios() As Integer
        ' Uses And rather than AndAlso, so both operands are evaluated. In every other case the
        ' array holds only the header's current employee.
        If cabecalho.UsaEstrutura And chkTODOS.Checked Then
            listaIDfuncionarios = cabecalho.Lista_IDFuncionarios
        Else
            ReDim listaIDfuncionarios(0)
            listaIDfuncionarios(0) = cabecalho.IDFuncionario
        End If
        ' The same connection is reused for every update in the loop. Reads go through
        ' objbancoDeDados.RetornaTabela, and writes go through objConn.
        Dim objbancoDeDados As New BancoDeDados(Server.MapPath("..\"))
        Dim objConn As IDBConnection = objbancoDeDados.RetornaConexao
        Dim FuncionariosExcluidos As Boolean = False
        For i As Integer = 0 To listaIDfuncionarios.Length - 1
            'creio que nunca, mas se um funcionário for excluido durante a execução do rotina, isto  é
            'enquanto um outro usuário estiver modificando a data de fechamento de outro funcionário
            Dim tab As DataTable = objbancoDeDados.RetornaTabela("select nome, web_data_fechamento from funcionarios where id = " & listaIDfuncionarios(i))
            If tab.Rows.Count > 0 Then
                'verifica se alguém já registrou um período encerrado maior para tal funcionário
                If Not tab.Rows(0).Item("web_data_fechamento") Is DBNull.Value AndAlso CDate(tab.Rows(0).Item("web_data_fechamento")) > CDate(txtData.Text) Then
                    ' Up to 10 conflicting names are listed. On the 11th conflict, four summary
                    ' lines (two of them blank) raise the count to 14. Later conflicts then match
                    ' neither branch and add nothing. For example, 15 conflicts give 10 names plus
                    ' the 4 summary lines.
                    If erros.Count < 10 Then
                        erros.Add(tab.Rows(0).Item("nome").ToString & " possui período encerrado maior que o informado")
                    ElseIf erros.Count = 10 Then
                        erros.Add("")
                        erros.Add("Outros funcionários possuem período encerrado maior que o informado.")
                        erros.Add("Efetue a correção para a lista apresentada e tente novamente.")
                        erros.Add("")
                    End If
                Else
                    ' Each row's update is built as start, set field, add where, then execute.
                    ' Rows already updated stay updated even if other employees are reported as
                    ' conflicts.
                    objConn.Inicia_Update("funcionarios")
                    objConn.Insere_Campo("web_data_fechamento", CDate(txtData.Text), TiposCampos.Data)
                    objConn.Insere_Where("id", listaIDfuncionarios(i), TiposCampos.Numero, "=")
                    objConn.Atualiza()
                End If
            Else
                ' Only a flag is kept here, so any number of missing rows produces a single
                ' message after the loop.
                FuncionariosExcluidos = True
            End If
        Next
        If FuncionariosExcluidos Then erros.Add("Um ou mais funcionários foram excluídos por outro usuário")
        ' The label's text is empty at this point because it was cleared at the start. Each error
        ' line is followed by a "<br>" so that each entry renders on its own line.
        For i As Integer = 0 To erros.Count - 1
            lblResposta.Text &= erros(i) & "<br>"
        Next
        ' Any error, including the missing-employee message alone, turns the whole result red,
        ' even when other employees were saved.
        If erros.Count > 0 Then
            lblResposta.ForeColor = Drawing.Color.Red
            lblResposta.Visible = True
        Else
            lblResposta.Text = "Dados salvos com êxito."
            lblResposta.ForeColor = Drawing.Color.Green
            lblResposta.Visible = True
        End If
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' On every request and before the postback events, so no save runs without the right.
        If Not CBool(Session.Item("ModWeb_BloqDataFechamento")) And Not "True".Equals(Session.Item("UsuarioEhGerente")) Then
            Response.Redirect("pgCalculos.aspx")
        End If
    End Sub
    Protected Sub Page_LoadComplete(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LoadComplete
        ' LoadComplete runs after postback events. The first request sets the checkbox's
        ' visibility and loads the stored date, and later postbacks keep whatever the user typed.
        If Not IsPostBack Then
            chkTODOS.Visible = cabecalho.UsaEstrutura
            cabecalho_SelectedIndexChanged()
        End If
        ' Registered on every response, including partial postbacks, so the loading indicator is
        ' closed after each request.
        ScriptManager.RegisterStartupScript(Me.Page, Me.GetType(), "fechar_carregando", "fecha_carregando();", True)
    End Sub
    ''' <summary>
    ''' Runs on the first load and whenever the header's selection changes. When no row is found,
    ''' only an error is shown and txtData keeps its previous text. A null date is shown as the
    ''' empty mask.
    ''' </summary>
    Protected Sub cabecalho_SelectedIndexChanged() Handles cabecalho.SelectedIndexChanged
        Dim objbancoDeDados As New BancoDeDados(Server.MapPath("..\"))
        Dim objConn As IDBConnection = objbancoDeDados.RetornaConexao
        Dim tabela As DataTable = objConn.RetornaTabela("select web_data_fechamento from funcionarios where id = " & cabecalho.IDFuncionario, 0)
        If tabela.Rows.Count = 0 Then
            lblResposta.Text = "Não foi possível consultar o período encerrado deste funcionário"
            lblResposta.ForeColor = Drawing.Color.Red
        Else
            lblResposta.Text = ""
            If Not tabela.Rows(0).Item(0) Is DBNull.Value Then
                txtData.Text = CDate(tabela.Rows(0).Item(0)).ToString("dd/MM/yyyy")
            Else
                txtData.Text = "__/__/____"
            End If
        End If
    End Sub
    Protected Sub txtData_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtData.TextChanged
        Gerais.CorrigeData(txtData)
    End Sub
End Class
