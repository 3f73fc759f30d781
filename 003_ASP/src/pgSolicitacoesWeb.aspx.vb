' Lists web requests from a clsSOLICITACOES_WEB object kept in session, filtered by date, company,
' department, role, type, two configurable filters and a row count. The user can discard requests,
' accept them, or in SomenteVisto mode save a seen flag per request. Page_Load restores or builds
' the object, and each action reads the grid's check boxes and hidden keys, then writes the object
' back to session. When the object raises one of its Solicita events, the handler stores its data
' in session and redirects; on return, Page_Load's acao branch feeds the answer back and calls
' Aceitar again. Calls into the object run between PegaObjP4 and Finalizar, and colour codes found
' while binding are kept so a printed copy can mark them with asterisks.
Imports Ponto4DLL
Imports System.Drawing
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class Paginas_pgSolicitacoesWeb
    Inherits PaginaPadrao
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblTitulo As System.Web.UI.WebControls.Label
    Protected WithEvents lblResposta As System.Web.UI.WebControls.Label
    Protected WithEvents updResposta As System.Web.UI.UpdatePanel
    Protected WithEvents lnkFiltros As System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkAtualizar As System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkImprimir As System.Web.UI.WebControls.LinkButton
    Protected WithEvents grvGrade As System.Web.UI.WebControls.GridView
    Protected WithEvents updGrade As System.Web.UI.UpdatePanel
    Protected WithEvents btnMarcar As System.Web.UI.WebControls.ImageButton
    Protected WithEvents btnDesmarcar As System.Web.UI.WebControls.ImageButton
    Protected WithEvents lnkDescartar As System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkAceitar As System.Web.UI.WebControls.LinkButton
    Protected WithEvents lblFiltros As System.Web.UI.WebControls.Label
    Protected WithEvents lblData As System.Web.UI.WebControls.Label
    Protected WithEvents txtDataIni As System.Web.UI.WebControls.TextBox
    Protected WithEvents mskDataIni As AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents btnDataIni As System.Web.UI.WebControls.ImageButton
    Protected WithEvents lblAte As System.Web.UI.WebControls.Label
    Protected WithEvents txtDataFim As System.Web.UI.WebControls.TextBox
    Protected WithEvents mskDataFim As AjaxControlToolkit.MaskedEditExtender
    Protected WithEvents btnDataFim As System.Web.UI.WebControls.ImageButton
    Protected WithEvents lblEmpresa As System.Web.UI.WebControls.Label
    Protected WithEvents cboEmpresa As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblDepartamento As System.Web.UI.WebControls.Label
    Protected WithEvents cboDepartamento As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblFuncao As System.Web.UI.WebControls.Label
    Protected WithEvents cboFuncao As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblTipo As System.Web.UI.WebControls.Label
    Protected WithEvents cboTipo As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblRegistros1 As System.Web.UI.WebControls.Label
    Protected WithEvents txtRegistros As System.Web.UI.WebControls.TextBox
    Protected WithEvents lblRegistros2 As System.Web.UI.WebControls.Label
    Protected WithEvents lblFiltro1 As System.Web.UI.WebControls.Label
    Protected WithEvents cboFiltro1 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lblFiltro2 As System.Web.UI.WebControls.Label
    Protected WithEvents cboFiltro2 As System.Web.UI.WebControls.DropDownList
    Protected WithEvents lnkFiltrosFechar As System.Web.UI.WebControls.LinkButton
    Protected WithEvents calendario As System.Web.UI.WebControls.Calendar
    Protected WithEvents lnkCalendarioFechar As System.Web.UI.WebControls.LinkButton
    Protected WithEvents hidTipoData As System.Web.UI.WebControls.HiddenField
    Protected WithEvents divCalendario As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents divFiltros As System.Web.UI.HtmlControls.HtmlGenericControl
    Protected WithEvents updFiltros As System.Web.UI.UpdatePanel

    ''' <summary>
    ''' Declared WithEvents so the Solicita handlers below attach whenever it is assigned; each
    ''' handler that uses it re-reads it from session and writes it back afterwards, so its state
    ''' survives postbacks and redirects.
    ''' </summary>
    Protected WithEvents objSOLICITACOES As clsSOLICITACOES_WEB
    ''' <summary>
    ''' Session key under which the request object lives between requests, including the round trips
    ''' through other pages.
    ''' </summary>
    Const SESSAO_OBJ_SOL_WEB As String = "OBJSOLWEB"
    ''' <summary>
    ''' One flag per data row for each of the first six colour codes, indexed by the row's position
    ''' in the whole result rather than on the page; RetornaDTDados sizes it before binding,
    ''' grvGrade_RowDataBound sets it and copies it to Session(MATRIZ_BOOLEAN) for printing.
    ''' </summary>
    Private matriz_cor(0, 0) As Boolean
    Private Const MATRIZ_BOOLEAN = "MATRIZ_ASTERISCO_RELATORIO"
    ''' <summary>
    ''' Read from session on every load; when True the accept button reads Salvar, grid column 2
    ''' stays visible and lnkAceitar_Click saves each row's check there instead of accepting.
    ''' </summary>
    Protected SomenteVisto As Boolean

    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            ' Gives the current context's profile typed as DefaultProfile.
            Return CType(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim Obj As clsP4_PRINCIPAL = PegaObjP4()

        objSOLICITACOES = CType(Session(SESSAO_OBJ_SOL_WEB), clsSOLICITACOES_WEB)
        ' The object is built only when the session has none: it gets the user id, then the code
        ' of each structure the user answers for, through estruturas_responsaveis and through
        ' pessoa_responsavel_id; a structure found both ways is passed twice.
        If objSOLICITACOES Is Nothing Then
            objSOLICITACOES = New clsSOLICITACOES_WEB
            objSOLICITACOES.InformaUsuario(CShort(Session("UsuarioID")), True)
            Dim bd As New BancoDeDados(Server.MapPath("..\"))
            Using estrutura As DataTable = bd.RetornaTabela("select e.cod_estrutura from estruturas e, estruturas_responsaveis er " &
                                                            "where er.estrutura_id = e.id and er.responsavel_id = " & CInt(Session("UsuarioID")))
                For Each row As DataRow In estrutura.Rows
                    objSOLICITACOES.InformaEstrutura(row("cod_estrutura").ToString)
                Next
            End Using
            Using estrutura As DataTable = bd.RetornaTabela("SELECT cod_estrutura FROM estruturas WHERE pessoa_responsavel_id = " & CInt(Session("UsuarioID")))
                For Each row As DataRow In estrutura.Rows
                    objSOLICITACOES.InformaEstrutura(row("cod_estrutura").ToString)
                Next
            End Using
        End If
        ' Written back even when it was only read, so the session holds the instance this
        ' request's handlers are wired to.
        Session(SESSAO_OBJ_SOL_WEB) = objSOLICITACOES

        Obj.Finalizar()

        SomenteVisto = Session("SomenteVisto")

        ' Checked on every request, postbacks included; the redirect ends the request, so nothing
        ' is loaded, shown or accepted without the permission.
        If Not CBool(Session("SolicitacoesWeb")) Then
            Response.Redirect("~/Paginas/pgCalculos.aspx")
        End If

        ' First load only; on later postbacks the button text, column visibility and combo
        ' contents come back from view state.
        If Not Page.IsPostBack Then

            If SomenteVisto Then
                lnkAceitar.Text = "Salvar"
            End If

            ' Columns 11 to 14 show only with the EspecialPontoDezBatidas option; the indices are
            ' positional, so a column added before them changes which ones hide.
            If Not Session("EspecialPontoDezBatidas") Then
                grvGrade.Columns(11).Visible = False
                grvGrade.Columns(12).Visible = False
                grvGrade.Columns(13).Visible = False
                grvGrade.Columns(14).Visible = False
            End If

            EncheCombos()

            ' Without acao this is a plain visit and the grid loads; with acao the page is coming
            ' back from one of the handlers' redirects and resumes the pending accept.
            If Request.QueryString("acao") Is Nothing Then
                CarregaDados()
            Else
                Obj = PegaObjP4()
                ' acao=motivo brings the reason left in FDEditarMotivo, acao=equipamento the
                ' equipment left in FDEditarEquipamento ("0" when no selection page was used); any
                ' other value calls Aceitar without either.
                If Request.QueryString("acao") = "motivo" Then
                    objSOLICITACOES.InformaMotivo(Session("FDEditarMotivo"))
                ElseIf Request.QueryString("acao") = "equipamento" Then
                    objSOLICITACOES.InformaEquipamento(Session("FDEditarEquipamento"))
                End If
                ' A failure shows MensagemErroAceite in a browser alert, quoted inside the script;
                ' on success the grid reloads only when FimAceite is True, otherwise nothing is
                ' bound on this request.
                If Not objSOLICITACOES.Aceitar Then
                    ScriptManager.RegisterStartupScript(Me, Me.GetType(), "alert", "alert('" & objSOLICITACOES.MensagemErroAceite & "');", True)
                Else
                    If objSOLICITACOES.FimAceite Then
                        Obj.Finalizar()
                        CarregaDados()
                    End If
                End If
                Obj.Finalizar()
            End If
        End If
    End Sub

    ' The request object outlives the page in session: the page lets go of its events when it ends, so that
    ' the next request's handlers are the only ones the object calls.
    Protected Sub Page_Unload(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Unload
        objSOLICITACOES = Nothing
    End Sub

    ''' <summary>
    ''' Builds and initializes a clsP4_PRINCIPAL on the folder one level above this page; if
    ''' Inicializar fails the request is sent to pgErro.aspx, and Response.Redirect ends it there.
    ''' Each caller here calls Finalizar on the result when done.
    ''' </summary>
    Private Function PegaObjP4() As clsP4_PRINCIPAL
        Dim Obj As New clsP4_PRINCIPAL
        Obj.CaminhoAplicacao = Server.MapPath("..\")
        Gerais.TestaCaminho(Obj.CaminhoAplicacao)
        If Not Obj.Inicializar(False) Then
            Response.Redirect("pgErro.aspx?msg=Erro ao inicializar Ponto4DLL.DLL")
            Return Nothing
        End If
        Return Obj
    End Function

    ''' <summary>
    ''' Rebuilds the grid from a fresh query with the current filters and page index; RetornaDTDados
    ''' has to run before DataBind because it sizes matriz_cor, which RowDataBound writes during the
    ''' bind.
    ''' </summary>
    Private Sub CarregaDados()
        grvGrade.DataSource = RetornaDTDados()
        ' Column 2 holds the seen check box that lnkAceitar_Click reads; it is shown only in
        ' SomenteVisto mode.
        If Not SomenteVisto Then
            grvGrade.Columns(2).Visible = False
        End If
        grvGrade.DataBind()

        'Altera a largura da tabela considerando as larguras das colunas para que
        'ela não fique maior que seu contêiner e o conteúdo seja cortado (o que 
        'atrapalha o entendimento, especialmente da coluna &Eacute;)
        Dim w As Double = 0
        ' Every declared column counts here, including the ones hidden above, and the total
        ' becomes the grid's width.
        For Each c As DataControlField In grvGrade.Columns
            w += c.ItemStyle.Width.Value
        Next
        grvGrade.Width = w
    End Sub

    ''' <summary>
    ''' Finds a grid column by header text, ignoring case, so "data" matches a header "DATA";
    ''' returns -1 when no header matches.
    ''' </summary>
    Private Function IndiceColuna(ByVal Nome As String) As Integer
        For i As Integer = 0 To grvGrade.Columns.Count - 1
            If grvGrade.Columns(i).HeaderText.ToLower = Nome.ToLower Then
                Return i
            End If
        Next
        Return -1
    End Function

    ''' <summary>
    ''' Reloads the request object with the filter panel's values and copies its text matrix into a
    ''' DataTable of string columns named by NomeColuna, plus web_data_fechamento_string holding the
    ''' closing date as dd/MM/yyyy. With ParaImpressao, columns 6 to 11 get an asterisk where the
    ''' stored colour flag is set, for the printed report.
    ''' </summary>
    Private Function RetornaDTDados(Optional ByVal ParaImpressao As Boolean = False) As DataTable
        Dim Obj As clsP4_PRINCIPAL = PegaObjP4()
        Dim DataIni As DateTime
        ' An empty or unparsable box becomes Nothing, which for a DateTime is DateTime.MinValue.
        If IsDate(txtDataIni.Text) Then DataIni = txtDataIni.Text Else DataIni = Nothing
        Dim DataFim As DateTime
        If IsDate(txtDataFim.Text) Then DataFim = txtDataFim.Text Else DataFim = Nothing

        objSOLICITACOES = CType(Session(SESSAO_OBJ_SOL_WEB), clsSOLICITACOES_WEB)

        objSOLICITACOES.CarregaDados(DataIni, DataFim, CInt(cboEmpresa.SelectedValue), CInt(cboDepartamento.SelectedValue), CInt(cboFuncao.SelectedValue), CInt(cboFiltro1.SelectedValue), CInt(cboFiltro2.SelectedValue), cboTipo.SelectedIndex, txtRegistros.Text)

        Session(SESSAO_OBJ_SOL_WEB) = objSOLICITACOES

        ' Fresh all-False flags with inclusive VB bounds, so (linhas + 1) by 6 entries: a 40-row
        ' result gives 41 × 6, and every bind starts with no marks.
        ReDim matriz_cor(objSOLICITACOES.linhas(), 5)
        Dim DT As New DataTable
        ' Reused for each row; DT.Rows.Add copies the values into the new row, so overwriting the
        ' array for the next row leaves earlier rows unchanged.
        Dim strVetor(objSOLICITACOES.colunas() - 1) As String

        For i As Integer = 0 To objSOLICITACOES.colunas() - 1
            DT.Columns.Add(objSOLICITACOES.NomeColuna(i), GetType(String))
        Next

        ' Added after the data columns, so the shorter strVetor leaves it empty when each row is
        ' added; the loop below fills it.
        DT.Columns.Add("web_data_fechamento_string", GetType(String))

        ' Printing uses the flags stored by the last grid bind; before a bind with pending rows
        ' stored any, no punch is marked.
        If ParaImpressao = True AndAlso Session(MATRIZ_BOOLEAN) IsNot Nothing Then
            matriz_cor = Session(MATRIZ_BOOLEAN)
        End If

        For lin As Integer = 0 To objSOLICITACOES.linhas() - 1
            For col As Integer = 0 To objSOLICITACOES.colunas() - 1
                strVetor(col) = objSOLICITACOES.TextoMatriz(lin, col)
                ' Data columns 6 to 11 map to flag columns 0 to 5: column 8 of row 3 gets "*" when
                ' matriz_cor(3, 2) is True.
                If ParaImpressao = True And col > 5 And col < 12 Then
                    If matriz_cor(lin, col - 6) Then
                        strVetor(col) = strVetor(col) & "*"
                    End If
                End If
            Next
            DT.Rows.Add(strVetor)
        Next
        For Each row As DataRow In DT.Rows
            ' Relies on one of NomeColuna's names being web_data_fechamento; any value that is not
            ' a date, an empty one included, gives an empty string.
            If IsDate(row("web_data_fechamento")) Then
                row("web_data_fechamento_string") = CDate(row("web_data_fechamento")).ToString("dd/MM/yyyy")
            Else
                row("web_data_fechamento_string") = ""
            End If
        Next
        Obj.Finalizar()

        Return DT
    End Function

    Private Sub EncheCombos()
        Dim bd As New BancoDeDados(Server.MapPath("..\"))
        Dim newrow As DataRow

        ' Company id 1 is left out of the list.
        Using emp As DataTable = bd.RetornaTabela("select id, nome from empresas where id <> 1 order by nome")
            newrow = emp.NewRow
            newrow("id") = 0
            newrow("nome") = "Todas"
            emp.Rows.InsertAt(newrow, 0)
            cboEmpresa.DataSource = emp
            cboEmpresa.DataTextField = "nome"
            cboEmpresa.DataValueField = "id"
            cboEmpresa.DataBind()
        End Using

        Using dep As DataTable = bd.RetornaTabela("select id, descricao from departamentos order by descricao")
            newrow = dep.NewRow
            newrow("id") = 0
            newrow("descricao") = "Todos"
            dep.Rows.InsertAt(newrow, 0)
            cboDepartamento.DataSource = dep
            cboDepartamento.DataTextField = "descricao"
            cboDepartamento.DataValueField = "id"
            cboDepartamento.DataBind()
        End Using

        Using fun As DataTable = bd.RetornaTabela("select id, descricao from funcoes order by descricao")
            newrow = fun.NewRow
            newrow("id") = 0
            newrow("descricao") = "Todas"
            fun.Rows.InsertAt(newrow, 0)
            cboFuncao.DataSource = fun
            cboFuncao.DataTextField = "descricao"
            cboFuncao.DataValueField = "id"
            cboFuncao.DataBind()
        End Using

        ' These items have no separate values; RetornaDTDados passes the selected position, so
        ' this order has to match what CarregaDados expects.
        cboTipo.Items.Clear()
        cboTipo.Items.Add("Todos")
        cboTipo.Items.Add("Alterações de Ponto")
        cboTipo.Items.Add("Justificativas")

        Using fil As DataTable = bd.RetornaTabela("select id, descricao from filtro1 order by descricao")
            newrow = fil.NewRow
            newrow("id") = 0
            newrow("descricao") = "Todos"
            fil.Rows.InsertAt(newrow, 0)
            cboFiltro1.DataSource = fil
            cboFiltro1.DataTextField = "descricao"
            cboFiltro1.DataValueField = "id"
            cboFiltro1.DataBind()
        End Using

        ' The filter's name comes from configuration; an empty name hides the combo, and its label
        ' then shows nothing.
        lblFiltro1.Text = bd.CarregaConfig("Nome_Filtro1")
        If String.IsNullOrEmpty(lblFiltro1.Text) Then
            cboFiltro1.Visible = False
        End If

        Using fil As DataTable = bd.RetornaTabela("select id, descricao from filtro2 order by descricao")
            newrow = fil.NewRow
            newrow("id") = 0
            newrow("descricao") = "Todos"
            fil.Rows.InsertAt(newrow, 0)
            cboFiltro2.DataSource = fil
            cboFiltro2.DataTextField = "descricao"
            cboFiltro2.DataValueField = "id"
            cboFiltro2.DataBind()
        End Using

        lblFiltro2.Text = bd.CarregaConfig("Nome_Filtro2")
        If String.IsNullOrEmpty(lblFiltro2.Text) Then
            cboFiltro2.Visible = False
        End If

    End Sub

    ''' <summary>
    ''' Re-queries with the filters now on screen, keeping the grid's current page.
    ''' </summary>
    Protected Sub lnkAtualizar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAtualizar.Click
        CarregaDados()
    End Sub

    ''' <summary>
    ''' Paging re-queries, since the grid's data source is not kept between requests.
    ''' </summary>
    Protected Sub grvGrade_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grvGrade.PageIndexChanging
        grvGrade.PageIndex = e.NewPageIndex
        CarregaDados()
    End Sub

    ''' <summary>
    ''' Discards each checked row on the shown page by the key in the hidden field at Controls(3) of
    ''' the first cell; the check box is Controls(1). These positions follow the template column's
    ''' markup, so changing it moves them.
    ''' </summary>
    Protected Sub lnkDescartar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkDescartar.Click
        Dim NadaSelecionado As Boolean = True
        lblResposta.Text = ""

        Dim Obj As clsP4_PRINCIPAL = PegaObjP4()

        objSOLICITACOES = CType(Session(SESSAO_OBJ_SOL_WEB), clsSOLICITACOES_WEB)

        For Each row As GridViewRow In grvGrade.Rows

            If CType(row.Cells(0).Controls(1), CheckBox).Checked Then
                NadaSelecionado = False
                objSOLICITACOES.Descartar(CType(row.Cells(0).Controls(3), HiddenField).Value)
            End If

        Next

        Session(SESSAO_OBJ_SOL_WEB) = objSOLICITACOES

        Obj.Finalizar()

        ' With nothing checked the grid stays as it is and a red prompt shows; otherwise the grid
        ' reloads to show the new statuses.
        If NadaSelecionado Then
            lblResposta.ForeColor = Color.Red
            lblResposta.Text = "Selecione alguma linha para esta ação"
        Else
            CarregaDados()
        End If

    End Sub

    Protected Sub lnkAceitar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAceitar.Click
        lblResposta.Text = ""

        Dim Obj As clsP4_PRINCIPAL = PegaObjP4()

        objSOLICITACOES = CType(Session(SESSAO_OBJ_SOL_WEB), clsSOLICITACOES_WEB)
        ' Clears what the previous accept left in the object before this one is queued.
        objSOLICITACOES.LimpaVariaveis()

        Dim FimAceite As Boolean
        ' Visto mode walks every row on the page, checked or not, sending the column 2 box with
        ' the row key, and reports success with no result to test; FimAceite stays False, so the
        ' grid is not reloaded.
        If SomenteVisto Then
            For Each row As GridViewRow In grvGrade.Rows
                objSOLICITACOES.MarcaVisto(CType(row.Cells(0).Controls(3), HiddenField).Value, CType(row.Cells(2).Controls(1), CheckBox).Checked)
            Next
            lblResposta.ForeColor = Color.Green
            lblResposta.Text = "Alterações salvas com êxito"
        Else
            ' Otherwise only checked rows are queued, Aceitar runs once over the queue, and its
            ' error message shows in red.
            For Each row As GridViewRow In grvGrade.Rows
                If CType(row.Cells(0).Controls(1), CheckBox).Checked Then
                    objSOLICITACOES.AdicionaSolicitacaoParaAceitar(CType(row.Cells(0).Controls(3), HiddenField).Value)
                End If
            Next

            If Not objSOLICITACOES.Aceitar Then
                lblResposta.ForeColor = Color.Red
                lblResposta.Text = objSOLICITACOES.MensagemErroAceite
            Else
                FimAceite = objSOLICITACOES.FimAceite
            End If
        End If
        ' Saved before Finalizar and any reload, so the next request, or the page a handler
        ' redirected to, finds this state.
        Session(SESSAO_OBJ_SOL_WEB) = objSOLICITACOES

        Obj.Finalizar()

        If FimAceite Then
            CarregaDados()
        End If

    End Sub

    ''' <summary>
    ''' Keeps the data, equipment and employee for the return trip and saves the object, since the
    ''' redirect ends this request. With the SELTEVIO_PR option and at least one cost centre, the
    ''' user picks equipment on pgSelEquipamento.aspx, with the employee's cost-centre value in
    ''' FDEditarFiltroCentroCusto; otherwise equipment "0" goes straight back through
    ''' acao=equipamento.
    ''' </summary>
    Protected Sub objSOLICITACOES_SolicitaEquipamento(ByVal Dados As String, ByVal equipamento As Integer, ByVal FuncionarioID As Integer) Handles objSOLICITACOES.SolicitaEquipamento
        Session("FDEditarDados") = Dados
        Session("FDEditarEquipamento") = equipamento
        Session("FDEditarFuncionarioID") = FuncionarioID
        Session(SESSAO_OBJ_SOL_WEB) = objSOLICITACOES
        ' And does not short-circuit, so the centro_custos query runs even when the session option
        ' is off.
        If Session("SELTEVIO_PR") And TemCentroDeCusto() Then
            Session("FDEditarFiltroCentroCusto") = RetornaFiltroCentroDeCusto(FuncionarioID)
            Response.Redirect("pgSelEquipamento.aspx")
        Else
            Session("FDEditarEquipamento") = "0"
            Response.Redirect("pgSolicitacoesWeb.aspx?acao=equipamento")
        End If
    End Sub

    ''' <summary>
    ''' Hand-off for a discard that needs a reason: the data and the reason passed in go to
    ''' pgFonteDadosEditar.aspx with tipo=d, and Page_Load's acao=motivo branch later reads
    ''' FDEditarMotivo.
    ''' </summary>
    Protected Sub objSOLICITACOES_SolicitaMotivoDescarte(ByVal dados As String, ByVal motivo As String) Handles objSOLICITACOES.SolicitaMotivoDescarte
        Session("FDEditarDados") = dados
        Session("FDEditarMotivo") = motivo
        Session(SESSAO_OBJ_SOL_WEB) = objSOLICITACOES
        Response.Redirect("pgFonteDadosEditar.aspx?tipo=d")
    End Sub

    ''' <summary>
    ''' Same hand-off for an inclusion, with tipo=i.
    ''' </summary>
    Protected Sub objSOLICITACOES_SolicitaMotivoInclusao(ByVal dados As String, ByVal motivo As String) Handles objSOLICITACOES.SolicitaMotivoInclusao
        Session("FDEditarDados") = dados
        Session("FDEditarMotivo") = motivo
        Session(SESSAO_OBJ_SOL_WEB) = objSOLICITACOES
        Response.Redirect("pgFonteDadosEditar.aspx?tipo=i")
    End Sub

    ''' <summary>
    ''' grvGrade.Rows holds only the shown page, so rows on other pages keep their boxes; the change
    ''' is made on the server by this postback.
    ''' </summary>
    Protected Sub btnMarcar_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnMarcar.Click
        For Each row As GridViewRow In grvGrade.Rows
            CType(row.Cells(0).Controls(1), CheckBox).Checked = True
        Next
    End Sub

    Protected Sub btnDesmarcar_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnDesmarcar.Click
        For Each row As GridViewRow In grvGrade.Rows
            CType(row.Cells(0).Controls(1), CheckBox).Checked = False
        Next
    End Sub

    ''' <summary>
    ''' Opens the shared calendar beside the start box; hidTipoData "1" tells
    ''' calendario_SelectionChanged to fill the start date. A box without a valid date leaves no day
    ''' selected.
    ''' </summary>
    Protected Sub btnDataIni_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnDataIni.Click
        divCalendario.Style("left") = "205px"
        divCalendario.Style("display") = ""
        hidTipoData.Value = "1"

        If IsDate(txtDataIni.Text) Then
            calendario.SelectedDate = txtDataIni.Text
        Else
            calendario.SelectedDate = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Same as btnDataIni_Click for the end box, further right and with "2".
    ''' </summary>
    Protected Sub btnDataFim_Click(ByVal sender As Object, ByVal e As System.Web.UI.ImageClickEventArgs) Handles btnDataFim.Click
        divCalendario.Style("left") = "343px"
        divCalendario.Style("display") = ""
        hidTipoData.Value = "2"

        If IsDate(txtDataFim.Text) Then
            calendario.SelectedDate = txtDataFim.Text
        Else
            calendario.SelectedDate = Nothing
        End If
    End Sub

    Protected Sub lnkCalendarioFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkCalendarioFechar.Click
        divCalendario.Style("display") = "none"
    End Sub

    Protected Sub calendario_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles calendario.SelectionChanged
        ' Any value other than "1" fills the end date, so an unset hidden field targets
        ' txtDataFim.
        If hidTipoData.Value = "1" Then
            txtDataIni.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")
        Else
            txtDataFim.Text = calendario.SelectedDate.ToString("dd/MM/yyyy")
        End If
        divCalendario.Style("display") = "none"
    End Sub

    Protected Sub lnkFiltros_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkFiltros.Click
        divFiltros.Style("display") = ""
    End Sub

    ''' <summary>
    ''' Checks the row count before closing the panel and reloading: "abc" gives the first message,
    ''' "0" or "-5" the second, "25" closes and reloads; on an error the panel stays open.
    ''' </summary>
    Protected Sub lnkFiltrosFechar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkFiltrosFechar.Click
        lblResposta.Text = ""

        If Not IsNumeric(txtRegistros.Text) Then
            lblResposta.ForeColor = Color.Red
            lblResposta.Text = "Quantidade de registros inválida"
        ElseIf CInt(txtRegistros.Text) <= 0 Then
            lblResposta.ForeColor = Color.Red
            lblResposta.Text = "A quantidade de registros deve ser maior que zero"
        Else
            divFiltros.Style("display") = "none"
            CarregaDados()
        End If

    End Sub

    ''' <summary>
    ''' Builds the printable table, asterisks included, into Session("relatorio") and opens
    ''' pgRelatorio.aspx?tipo=web in a new window from a startup script; the grid itself is not
    ''' rebound.
    ''' </summary>
    Protected Sub lnkImprimir_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkImprimir.Click

        Session("relatorio") = RetornaDTDados(True)

        ScriptManager.RegisterStartupScript(Me, Me.GetType(), "rel", "var result = window.open('pgRelatorio.aspx?tipo=web');", True)
    End Sub

    ''' <summary>
    ''' Colours each data row by the status in the hidden field at Controls(5) of its first cell:
    ''' status "0" rows get per-cell background colours and record flags for printing, other
    ''' statuses recolour the text of the row's labels.
    ''' </summary>
    Protected Sub grvGrade_RowDataBound(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewRowEventArgs) Handles grvGrade.RowDataBound
        If e.Row.RowType = DataControlRowType.DataRow Then
            Dim cor As Color = New Color
            Dim strvalor As String

            Dim status As String = CType(e.Row.Cells(0).Controls(5), HiddenField).Value

            If status = "0" Then
                objSOLICITACOES = CType(Session(SESSAO_OBJ_SOL_WEB), clsSOLICITACOES_WEB)
                Dim p4 As clsP4_PRINCIPAL = PegaObjP4()
                ' Global row index: page index 2 with PageSize 20 and row 3 gives 43, counting
                ' rows the way RetornaCorBatidas and matriz_cor do. Ten codes are read, one for
                ' each of cells 5 to 14.
                Dim cores() As Integer = objSOLICITACOES.RetornaCorBatidas(grvGrade.PageIndex * grvGrade.PageSize + e.Row.RowIndex, Nothing)
                For x As Integer = 0 To 9
                    ' The value is laid out as BBGGRR, so the last two hex digits are red:
                    ' &H1020FF gives red 255, green 32, blue 16, and &HFF (padded to 0000FF) pure
                    ' red. A value past six digits keeps the color from the previous punch, or the
                    ' empty Color on the first one.
                    strvalor = Hex(cores(x)).PadLeft(6, "0"c)
                    If strvalor.Length = 6 Then
                        cor = Color.FromArgb(("&H" & strvalor.Substring(4, 2)), ("&H" & strvalor.Substring(2, 2)), ("&H" & strvalor.Substring(0, 2)))
                    End If
                    ' Only positive codes paint a background; a negative code still sets the flag
                    ' below.
                    If cores(x) > 0 Then
                        e.Row.Cells(5 + x).BackColor = cor
                    End If

                    ' Only the first six codes are recorded, one per flag column; a zero clears
                    ' the flag.
                    If cores(x) <> 0 Then
                        If x < 6 Then
                            matriz_cor(grvGrade.PageIndex * grvGrade.PageSize + e.Row.RowIndex, x) = True
                        End If
                    Else
                        If x < 6 Then
                            matriz_cor(grvGrade.PageIndex * grvGrade.PageSize + e.Row.RowIndex, x) = False
                        End If
                    End If
                Next
                ' The whole array is stored after each such row, so the session copy matches the
                ' rows bound so far in this bind.
                Session(MATRIZ_BOOLEAN) = matriz_cor
                p4.Finalizar()

            Else
                'selecionar cor do status
                If status = "1" Then 'solicitada
                    cor = Color.Blue
                ElseIf status = "2" Then 'descartada
                    cor = Color.Red
                ElseIf status = "3" Then 'solicitando equip
                    cor = Color.FromArgb(32768)
                ElseIf status = "4" Then 'solicitando motivo
                    cor = Color.FromArgb(32768)
                ElseIf status = "5" Then 'solicitando motivo
                    cor = Color.FromArgb(32768)
                End If

                ' Starts at 1 to skip the first cell; only cells whose Controls(1) is a Label
                ' change colour, and a status outside 1 to 5 leaves cor as the empty Color.
                For i As Integer = 1 To e.Row.Cells.Count - 1
                    If e.Row.Cells(i).Controls(1).GetType Is GetType(Label) Then
                        CType(e.Row.Cells(i).Controls(1), Label).ForeColor = cor
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' True when centro_custos has at least one row.
    ''' </summary>
    Function TemCentroDeCusto() As Boolean
        Dim Dt As New DataTable
        Dim bd As New BancoDeDados(Server.MapPath("..\"))
        Dt = bd.RetornaTabela("select id from centro_custos")
        Return (Dt.Rows.Count > 0)
    End Function

    ''' <summary>
    ''' Returns the employee's centro_custos value as text, or an empty string when that column is
    ''' NULL.
    ''' </summary>
    Function RetornaFiltroCentroDeCusto(FuncionarioID As Integer) As String
        Dim filtro As String = ""
        Dim Dt As New DataTable
        Dim bd As New BancoDeDados(Server.MapPath("..\"))
        Dt = bd.RetornaTabela("select centro_custos from funcionarios where id = " & FuncionarioID)
        If Dt.Rows(0)("centro_custos") IsNot DBNull.Value Then
            filtro = Dt.Rows(0)("centro_custos")
        End If
        Return filtro
    End Function
End Class
