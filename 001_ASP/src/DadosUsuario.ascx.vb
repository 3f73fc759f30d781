' Shows the department, function, PIS number and photo of one employee. If the logged-in user is
' responsible for structures, it also offers a dropdown of that user plus the visible employees in
' those structures. On the first request Page_Load calls TestaFuncionarios, which builds a
' structure filter from two queries and either binds the dropdown or shows the session user's
' name. It then saves the bound ids in ViewState and loads the details through
' CarregaDadosAdicionais. The query-string values func and Sel can then reselect an entry through
' SelecionaFuncionario. Later selection changes reload the details and raise SelectedIndexChanged
' to the host page.
Partial Class Paginas_DadosUsuario
    Inherits System.Web.UI.UserControl

    ''' <summary>
    ''' Raised only after the details have been reloaded, so handlers that read IDFuncionario get
    ''' the new selection.
    ''' </summary>
    Public Event SelectedIndexChanged()
    Private Const IDS_DadosFuncionario As String = "array_ids_funcionario"

    ''' <summary>
    ''' Resized in TestaFuncionarios to hold one id per bound row, in dropdown order.
    ''' </summary>
    Private Ids(0) As Integer
    ''' <summary>
    ''' When True, TestaFuncionarios clears the filter, so only the session user is shown even to
    ''' structure managers; it must be set before the first Load to have any effect.
    ''' </summary>
    Private _somenteUm As Boolean

    Public Property SomenteUmFuncionario() As Boolean
        Get
            Return _somenteUm
        End Get
        Set(ByVal value As Boolean)
            _somenteUm = value
        End Set
    End Property

    ''' <summary>
    ''' Gives the Integer array saved by TestaFuncionarios, or Nothing when the dropdown was never
    ''' bound.
    ''' </summary>
    Public ReadOnly Property Lista_IDFuncionarios() As Object
        Get
            Return ViewState(IDS_DadosFuncionario)
        End Get
    End Property

    Public ReadOnly Property IDFuncionario() As Integer
        Get
            ' The dropdown counts only when it has items; otherwise the session user's id is
            ' returned.
            If UsaEstrutura Then
                Return CInt(cboFuncionario.SelectedValue)
            Else
                Return CInt(Session("UsuarioID"))
            End If
        End Get
    End Property

    Public ReadOnly Property UsaEstrutura() As Boolean
        Get
            Return cboFuncionario.Items.Count > 0
        End Get
    End Property

    Private Sub SelecionaFuncionario(ByVal ID As Integer)
        ' Linear search by value; if no item matches, the selection and the details stay as they
        ' were.
        For i As Integer = 0 To cboFuncionario.Items.Count - 1
            If CInt(cboFuncionario.Items(i).Value) = ID Then
                cboFuncionario.SelectedIndex = i
                CarregaDadosAdicionais()
                Exit For
            End If
        Next
    End Sub

    Protected Sub cboFuncionario_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboFuncionario.SelectedIndexChanged
        CarregaDadosAdicionais()
        RaiseEvent SelectedIndexChanged()
    End Sub
    Protected Sub CarregaDadosAdicionais()
        Dim ID As Integer
        ' The dropdown is read only while its panel is shown, so the session user is loaded
        ' whenever the list is hidden.
        If divFuncionario.Visible Then
            ID = CInt(cboFuncionario.SelectedValue)
        Else
            ID = CInt(Session("UsuarioID"))
        End If

        ' Rows(0) is read without a count check, so the query must return a row for this id.
        Using Resultado As DataTable = New BancoDeDados(Server.MapPath("..\")).RetornaTabela("select f.n_pis, fun.descricao as funcao, d.descricao as depto from funcionarios f, funcoes fun, departamentos d where f.funcao_id = fun.id and  f.departamento_id = d.id and f.id = " & ID.ToString)
            ' Cleared first so that a DBNull PIS leaves the label empty rather than keeping an
            ' earlier value.
            lblPisFuncionario.Text = ""
            lblDeptoFuncionario.Text = Resultado.Rows(0).Item("depto").ToString
            lblFuncaoFuncionario.Text = Resultado.Rows(0).Item("funcao").ToString

            If Resultado.Rows(0).Item("n_pis") IsNot DBNull.Value Then
                lblPisFuncionario.Text = CStr(Resultado.Rows(0).Item("n_pis"))
            End If

            imgFoto.ImageUrl = "~/Paginas/ImageHandler.ashx?id=" & ID.ToString
        End Using
    End Sub
    Private Sub TestaFuncionarios()
        Dim Bd As New BancoDeDados(Server.MapPath("..\"))

        Dim sb As New Text.StringBuilder
        ' Val reads an empty or missing filter as 0, as the checks below treat it.
        Dim codEstrutura As Integer = Val(CStr(Session("FiltroEstruturaId")))

        '   Estruturas onde o usuário é gestor de 2 nível
        Using dt As DataTable = Bd.RetornaTabela("select e.cod_estrutura from estruturas e, estruturas_responsaveis er where er.estrutura_id = e.id and er.responsavel_id = " & Session("UsuarioID"))
            ' Each code becomes a prefix match, which also takes in structures whose codes start
            ' with it; codes 01 and 0203 give e.cod_estrutura like '01%' or e.cod_estrutura like
            ' '0203%'.
            For Each r As DataRow In dt.Rows
                If sb.Length > 0 Then sb.Append(" or ")
                sb.Append("e.cod_estrutura like '")
                sb.Append(r.Item("cod_estrutura").ToString)
                sb.Append("%'")
            Next
        End Using
        '   Estruturas onde é gestor de 1 nível
        Using dtEstruturas As DataTable = Bd.RetornaTabela("SELECT cod_estrutura FROM estruturas WHERE pessoa_responsavel_id = " & Session("UsuarioID"))
            For Each rEstrutura As DataRow In dtEstruturas.Rows
                If sb.Length > 0 Then sb.Append(" or ")
                sb.Append("e.cod_estrutura like '")
                sb.Append(rEstrutura.Item("cod_estrutura").ToString)
                sb.Append("%'")
            Next
        End Using

        ' The brackets keep the or-chain grouped when further and-conditions are appended to it.
        If sb.Length > 0 Then
            sb.Insert(0, "(")
            sb.Append(")")
        End If

        ' Adicionado este tratamento de filtar pela estrutura no TOP da Tela.
        If Session("SELTEVIO_FMM") And sb.Length > 0 Then

            ' The structure filter is appended only when the user already has a structure
            ' condition and the stored id is positive.
            If Session("FiltroEstruturaId") <> String.Empty Then
                If CInt(Session("FiltroEstruturaId")) > 0 Then
                    sb.Append(" and f.estrutura_id = ")
                    sb.Append(Session("FiltroEstruturaId"))
                End If
            End If

        End If

        ' Emptying the builder sends control to the single-user branch below.
        If _somenteUm Then sb.Length = 0

        If sb.Length = 0 Then
            divFuncionario.Visible = False
            divNomePessoa.Visible = True
            lblNomeFuncionario.Text = CStr(Session("UsuarioNome"))
        Else
            divNomePessoa.Visible = False
            divFuncionario.Visible = True
            Using Resultado As DataTable = Bd.RetornaTabela("select f.id, f.nome from funcionarios f, estruturas e where f.estrutura_id = e.id and f.invisivel = " & Bd.BooleanSQL(False) & " and " & sb.ToString & " and f.id <> " & Session("UsuarioID") & " order by f.nome")
                ' The session user is inserted at index 0, so the first entry is always the user;
                ' the query's f.id <> condition keeps that id from appearing twice.
                Dim rPrimeiro As DataRow = Resultado.NewRow
                rPrimeiro.Item("id") = Session("UsuarioID")
                rPrimeiro.Item("nome") = Session("UsuarioNome")
                Resultado.Rows.InsertAt(rPrimeiro, 0)
                cboFuncionario.DataSource = Resultado
                cboFuncionario.DataTextField = "nome"
                cboFuncionario.DataValueField = "id"
                cboFuncionario.DataBind()

                ReDim Preserve Ids(Resultado.Rows.Count - 1)
                For i As Integer = 0 To Resultado.Rows.Count - 1
                    Ids(i) = CInt(Resultado.Rows(i).Item("id"))
                Next

                ' Kept across postbacks and read through Lista_IDFuncionarios.
                ViewState.Add(IDS_DadosFuncionario, Ids)

                ' Index 0 is the session user, so the first details loaded are the user's own.
                cboFuncionario.SelectedIndex = 0
            End Using
        End If
        CarregaDadosAdicionais()
    End Sub
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        If Not IsPostBack Then

            ' Runs only on the first request; postbacks rely on view state to keep the dropdown
            ' items and label texts.
            TestaFuncionarios()

            If Request.QueryString("func") <> "" Then
                SelecionaFuncionario(CInt(Request.QueryString("func")))
            End If

            ' Sel is applied after func, so when both match an item, Sel decides the selection.
            If Request.QueryString("Sel") <> "" Then
                SelecionaFuncionario(CInt(Request.QueryString("Sel")))
            End If

            div_pis.Visible = Not Session("DALDAREN_SJC")

            ' The filter section appears only when the dropdown is in use.
            divFiltroEstruturas.Visible = Session("SELTEVIO_FMM") And divFuncionario.Visible
            If Session("SELTEVIO_FMM") Then
                CarregaNomeEstruturaAtual()
            End If
        End If

    End Sub
    Private Sub CarregaNomeEstruturaAtual()
        Dim Bd As New BancoDeDados(Server.MapPath("..\"))
        ' Carrega o nome da estrutura
        If Session("FiltroEstruturaId") <> String.Empty AndAlso CInt(Session("FiltroEstruturaId")) > 0 Then

            ' If no structure has this id, the label keeps its previous text.
            Using tb As DataTable = Bd.RetornaTabela("select descricao from estruturas where id = " & Session("FiltroEstruturaId"))
                If tb.Rows.Count > 0 Then
                    lblEstruturaAtual.Text = tb.Rows(0).Item("descricao").ToString
                End If
            End Using

        Else
            ' Shown whenever no positive filter id is stored in the session.
            lblEstruturaAtual.Text = "Todas"
        End If
    End Sub
    Protected Sub lnkAlterar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkAlterar.Click
        ' The current RawUrl is passed, encoded, as pag so that the filter page can return here
        ' with the page's own query string.
        Response.Redirect("pgAlterarFiltro.aspx?&pag=" & Server.UrlEncode(Request.RawUrl))
    End Sub
End Class
