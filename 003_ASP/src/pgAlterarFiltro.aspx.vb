Imports System.Web.UI


Partial Public Class Paginas_pgAlterarFiltro
    Inherits PaginaPadrao
    Implements System.Web.SessionState.IRequiresSessionState

    ''' <summary>
    ''' Casts the request's profile to the default profile type; CType throws InvalidCastException
    ''' if the configured profile is of another type.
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

    Protected Sub Page_Init(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Init
        ' Mono sends an updResposta that updates by itself apart from updPagina and then blanks it with
        ' updPagina's copy: updated only with updPagina, it is written into it.
        updResposta.UpdateMode = UpdatePanelUpdateMode.Conditional
    End Sub

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ' Users whose session flag is false go to the calculations page. Redirect ends the
        ' response, so the fields are not filled for them.
        If Not Session("SELTEVIO_FMM") Then
            Response.Redirect("~/Paginas/pgCalculos.aspx")
        End If

        ' The list is filled only on the first request, so a postback keeps the structure the user
        ' chose.
        If Not Page.IsPostBack Then
            PreencheCampos()
        End If
    End Sub

    Private Sub PreencheCampos()
        Dim bd As New BancoDeDados(Server.MapPath("..\"))

        Using dt As DataTable = bd.RetornaTabela("select id, descricao from estruturas order by estruturas.descricao")

            Dim dr As DataRow

            ' A row with id 0 labelled "Todas" is put ahead of the sorted structures and selected,
            ' so the stored filter is "0" unless the user picks a structure.
            dr = dt.NewRow
            dr.Item("id") = 0
            dr.Item("descricao") = "Todas"
            dt.Rows.InsertAt(dr, 0)

            cboEstrutura.DataSource = dt
            cboEstrutura.DataTextField = "descricao"
            cboEstrutura.DataValueField = "id"
            cboEstrutura.DataBind()
            cboEstrutura.SelectedIndex = 0
        End Using

        lblUsuarioLogado.Text = CStr(Session("UsuarioNome"))
    End Sub


    Protected Sub lnkFiltrar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkFiltrar.Click
        Dim bd As New BancoDeDados(Server.MapPath("..\"))
        Dim iTipoValor As Integer
        Dim gerais As New Gerais(Server.MapPath("..\"))
        Dim bEsconder As Boolean
        Dim iSelecionados As Integer

        iTipoValor = 0
        bEsconder = False
        iSelecionados = 0

        'verifica se a senha está correta
        Using dt As System.Data.DataTable = New BancoDeDados(Server.MapPath("..\")).RetornaTabela("select web_senha from funcionarios where id = " & CInt(Session("UsuarioID")).ToString)

            ' The typed text must equal the stored password exactly. On a mismatch a red message
            ' is shown and the handler leaves before the filter changes. If no employee row
            ' matches, Rows(0) throws.
            If dt.Rows(0).Item("web_senha").ToString <> txtSenha.Text Then
                lblResposta.Text = "A senha está incorreta"
                lblResposta.ForeColor = Drawing.Color.Red
                txtSenha.Focus()
                Exit Sub
            End If
        End Using

        ' Saves the selected id as a string under FiltroEstruturaId, where "0" comes from the
        ' "Todas" row.
        Session("FiltroEstruturaId") = cboEstrutura.SelectedValue

        'retorna pra página origem
        If DestinoLocal(Request.QueryString("pag")) Then
            Response.Redirect(Request.QueryString("pag"))
        Else
            ScriptManager.RegisterStartupScript(Page, Me.GetType(), "voltarlink", "history.go(-1)", True)
        End If

    End Sub

    ''' <summary>
    ''' Returns the same way as after filtering, but checks no password and leaves the filter
    ''' unchanged.
    ''' </summary>
    Protected Sub lnkVoltar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkVoltar.Click

        'retorna pra página origem
        If DestinoLocal(Request.QueryString("pag")) Then
            Response.Redirect(Request.QueryString("pag"))
        Else
            ScriptManager.RegisterStartupScript(Page, Me.GetType(), "voltarlink", "history.go(-1)", True)
        End If

    End Sub

    Private Function DestinoLocal(ByVal destino As String) As Boolean
        If String.IsNullOrEmpty(destino) Then Return False
        For Each c As Char In destino
            If Char.IsControl(c) Then Return False
        Next
        Dim u As Uri = Nothing
        If Not Uri.TryCreate(destino, UriKind.Relative, u) Then Return False
        Dim inicio As String = destino.TrimStart().Replace("\"c, "/"c)
        If inicio.StartsWith("~") Then inicio = inicio.Substring(1)
        Return Not inicio.StartsWith("//")
    End Function

End Class
