' Collects the reason for a manual inclusion or a discarded record and passes it back to the
' requests page through session state. On the first load it reads the record text and any earlier
' reason from the session. A valid OK click stores the reason in the session and redirects to
' pgSolicitacoesWeb.aspx with acao=motivo.
Imports System.Web.Profile
Imports System.Web
Imports System.Web.Security
Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.WebControls.WebControl
Imports System.Web.UI.HtmlControls
Imports System.Drawing.Color

Public Class Paginas_pgFonteDadosEditar
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblAviso As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label1 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblRegistro As Global.System.Web.UI.WebControls.Label
    Protected WithEvents Label2 As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblTipo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents lblMotivo As Global.System.Web.UI.WebControls.Label
    Protected WithEvents txtMotivo As Global.System.Web.UI.WebControls.TextBox
    Protected WithEvents lnkOk As Global.System.Web.UI.WebControls.LinkButton
    Protected WithEvents lnkCancelar As Global.System.Web.UI.WebControls.LinkButton

    Protected Overloads ReadOnly Property Profile() As DefaultProfile
        Get
            Return CType(Context.Profile, DefaultProfile)
        End Get
    End Property

    Protected Overloads ReadOnly Property ApplicationInstance() As HttpApplication
        Get
            Return Context.ApplicationInstance
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim chave As String = "OnSubmitScript"
        Dim tipo As Type = Me.GetType
        With Page.ClientScript
            ' The fixed key and page type make the submit script register only once per page.
            If Not (.IsOnSubmitStatementRegistered(tipo, chave)) Then
                ' When the client flag atualizou is true, the page's validators run first. If they
                ' pass, the OK link is disabled so it cannot be submitted twice.
                Dim scriptOnSubmit As String = "if (atualizou) { if (typeof(ValidatorOnSubmit) == 'function' && ValidatorOnSubmit() == false) return false; else { var myCtl = document.getElementById('" & lnkOk.ClientID & "'); myCtl.disabled = true; } } "
                .RegisterOnSubmitStatement(tipo, chave, scriptOnSubmit)
            End If
        End With

        ' Fields are filled only on the first request, so a postback keeps what the user typed.
        If Not Page.IsPostBack Then
            ' The match ignores case, so "I" also means inclusion; any other value uses the
            ' discard wording.
            Select Case Request.QueryString("tipo").ToLower
                Case "i"
                    lblAviso.Text = "Informe o motivo da inclusão manual"
                    lblTipo.Text = "Inclusão manual"

                Case Else
                    lblAviso.Text = "Informe o motivo do descarte do seguinte registro original"
                    lblTipo.Text = "Desconsiderado"
            End Select

            lblRegistro.Text = CStr(Session("FDEditarDados"))
            txtMotivo.Text = CStr(Session("FDEditarMotivo"))
            txtMotivo.Focus()
        End If
    End Sub

    Protected Sub lnkOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkOk.Click
        ' Both quote types become an acute accent, and the text is then cut to its first 100
        ' characters, so a 130-character reason keeps 100.
        Dim motivo As String = txtMotivo.Text.Replace("'", "´").Replace("""", "´")
        If (motivo.Length > 100) Then
            motivo = motivo.Substring(0, 100)
        End If

        ' Only an empty string is rejected; a reason made of spaces passes.
        If (motivo.Length = 0) Then
            ScriptManager.RegisterStartupScript(Me, Me.GetType, "alert", "alert('Preencha o motivo corretamente');", True)
        Else
            Session("FDEditarMotivo") = motivo
            Response.Redirect("pgSolicitacoesWeb.aspx?acao=motivo")
        End If
    End Sub
End Class
