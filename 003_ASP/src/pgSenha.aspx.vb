Imports Secullum.DBA

''' <summary>
''' Password-change page for the user whose id is in Session("UsuarioID"); it validates the form
''' against the stored password and then updates that user's row.
''' </summary>
Public Class Paginas_pgSenha
    Inherits PaginaPadrao
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblResposta As Global.System.Web.UI.WebControls.Label
    Protected WithEvents updResposta As Global.System.Web.UI.UpdatePanel
    Protected WithEvents lblSenhaAntiga As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtSenhaAntiga As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblNovaSenha As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtNovaSenha As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lblConfirmarSenha As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtConfirmarSenha As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lnkSalvar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkVoltar As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents updPagina As Global.System.Web.UI.UpdatePanel

#Region "PROPRIEDADES"

    ''' <summary>
    ''' Typed wrapper over Context.Profile; the DirectCast throws if the profile is not a
    ''' DefaultProfile.
    ''' </summary>
    Protected ReadOnly Property Profile() As System.Web.Profile.DefaultProfile
        Get
            Return DirectCast(Context.Profile, System.Web.Profile.DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As System.Web.HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

#End Region

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then

        End If
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order and stop at the first failure, which shows a red message and
    ''' focuses the offending box; True only if the old password matches, both new entries match,
    ''' and the new password is not blank.
    ''' </summary>
    Private Function ConsisteDados() As Boolean
        ' The id comes from the session converted with CLng, and Rows(0) expects exactly that
        ' user's row to be returned.
        Using dt As DataTable = New BancoDeDados(Server.MapPath("..\")).RetornaTabela("select web_senha from funcionarios where id = " & CLng(Session("UsuarioID")).ToString())
            'Verifica se a senha antiga informada pelo usuário é igual à senha cadastrada no banco de dados
            If dt.Rows(0)("web_senha").ToString() <> txtSenhaAntiga.Text Then
                lblResposta.Text = "A senha antiga está incorreta"
                lblResposta.ForeColor = Drawing.Color.Red
                txtSenhaAntiga.Focus()
                Return False
            End If
        End Using

        ' The match test runs before the blank test, so "" versus "x" reports a mismatch, while "
        ' " typed twice passes it and is then rejected by the Trim check.
        If txtNovaSenha.Text <> txtConfirmarSenha.Text Then
            lblResposta.Text = "As senhas não conferem"
            lblResposta.ForeColor = Drawing.Color.Red
            txtNovaSenha.Focus()
            Return False
        ElseIf txtNovaSenha.Text.Trim = "" Then
            lblResposta.Text = "A nova senha não pode ser vazia"
            lblResposta.ForeColor = Drawing.Color.Red
            txtNovaSenha.Focus()
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Nothing is written unless ConsisteDados returns True.
    ''' </summary>
    Protected Sub lnkSalvar_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkSalvar.Click
        'Chama o método que consiste os dados
        If Not ConsisteDados() Then
            Exit Sub
        End If

        Dim conn As IDBConnection

        conn = New BancoDeDados(Server.MapPath("..\")).RetornaConexao()
        conn.Inicia_Update("funcionarios")
        ' The new password is saved as typed, without trimming, so " abc" keeps its leading space.
        conn.Insere_Campo("web_senha", txtNovaSenha.Text, TiposCampos.Texto)
        ' Filters the update on id using the raw session value, not the CLng-converted value used
        ' during validation.
        conn.Insere_Where("id", Session("UsuarioID"), TiposCampos.ExpressaoSimples, "=")
        conn.Atualiza()

        ' Green marks success; every validation failure above uses red in the same label.
        lblResposta.ForeColor = Drawing.Color.Green
        lblResposta.Text = "Senha alterada com êxito"
    End Sub

End Class
