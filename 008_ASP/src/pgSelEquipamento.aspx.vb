' Lets the user pick an equipment item. On first load it reads a pipe-separated list of
' cost-centre ids and a warning text from session. EncheCombo fills the drop-down from the
' equipamentos table, filtered to those cost centres unless the 'all' box is ticked, and falls
' back to the full list when the filter finds nothing. Confirming stores the chosen id in session
' and redirects to pgSolicitacoesWeb.aspx.
Imports System.Web
Imports System.Web.Profile
Imports System.Web.SessionState
Imports System.Web.UI
Imports System.Web.UI.WebControls

Public Class Paginas_pgSelEquipamento
    Inherits System.Web.UI.Page
    Implements IRequiresSessionState

    Protected WithEvents lblTitulo As Label
    Protected WithEvents lblAviso As Label
    Protected WithEvents lblEmpresa As Label
    Protected WithEvents cboEQUIP As DropDownList
    Protected WithEvents chkTODOS As CheckBox
    Protected WithEvents updResposta As UpdatePanel
    Protected WithEvents lnkOk As LinkButton
    Protected WithEvents lnkCancelar As LinkButton
    ''' <summary>
    ''' Reloaded from session at the start of every EncheCombo call, so it holds no state between
    ''' requests.
    ''' </summary>
    Dim xCentros As String
    Dim FuncionarioID As String

    Protected ReadOnly Property Profile() As DefaultProfile
        Get
            Return CType(Me.Context.Profile, DefaultProfile)
        End Get
    End Property

    Protected ReadOnly Property ApplicationInstance() As HttpApplication
        Get
            Return Me.Context.ApplicationInstance
        End Get
    End Property

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim cm As ClientScriptManager = Page.ClientScript
        Dim cstype As Type = Me.GetType()
        Dim csname As String = "OnSubmitScript"


        ' Registering under a fixed type and key adds the submit script once. When the client-side
        ' atualizou flag is true, the script runs the page validators if they exist and cancels
        ' the submit on failure. Otherwise it disables the OK link while the form posts.
        If Not cm.IsOnSubmitStatementRegistered(cstype, csname) Then
            Dim cstext As String = "if (atualizou) { if (typeof(ValidatorOnSubmit) == 'function' && ValidatorOnSubmit() == false) return false; else { var myCtl = document.getElementById('" + Me.lnkOk.ClientID + "'); myCtl.disabled = true; } } "
            cm.RegisterOnSubmitStatement(cstype, csname, cstext)
        End If


        ' The list and the warning are set only on the first request. On postbacks the list is
        ' rebuilt only through the check-box handler.
        If Not Me.Page.IsPostBack Then
            EncheCombo()

            lblAviso.Text = Session("FDEditarDados")
        End If
    End Sub

    Private Sub EncheCombo()
        Dim xTabela As New DataTable
        Dim xBanco As BancoDeDados
        Dim arrCentros() As String
        Dim xCombo As Integer
        Dim xNumero As Long

        Dim xCompara As String = ""
        Dim xFiltro As String = ""

        xCentros = Session("FDEditarFiltroCentroCusto")

        xBanco = New BancoDeDados(Server.MapPath("..\"))

        ' Entries that do not parse as Long are blanked, and commas go only between kept values.
        ' For example, "3|x|7" gives " where centro_custo_id in ( 3, 7 ) ".
        If xCentros <> "" And chkTODOS.Checked = False Then
            xFiltro = " where centro_custo_id in ( "

            If xCentros <> "" Then
                arrCentros = xCentros.Split("|")
                For xCombo = 0 To UBound(arrCentros)
                    If Not Long.TryParse(arrCentros(xCombo), xNumero) Then
                        arrCentros(xCombo) = ""
                    End If
                    If Len(xCompara) > 0 And arrCentros(xCombo) <> "" Then
                        xCompara = xCompara + ", "
                    End If
                    xCompara = xCompara + arrCentros(xCombo)
                Next
            End If

            xFiltro = xFiltro + xCompara + " ) "
        End If
        xTabela = xBanco.RetornaTabela("select id, equipamentos.codigo  + ' - ' +  equipamentos.descricao as equip from equipamentos " + xFiltro + " order by codigo ")

        cboEQUIP.Items.Clear()

        ' When the filtered query returns no rows, the method ticks and locks 'all' and calls
        ' itself once. On that call the filter is skipped, so the recursion stops.
        If xTabela.Rows.Count = 0 And chkTODOS.Checked = False Then
            chkTODOS.Checked = True
            chkTODOS.Enabled = False
            EncheCombo()
        Else
            cboEQUIP.DataSource = xTabela
            cboEQUIP.DataTextField = "equip"
            cboEQUIP.DataValueField = "id"
            cboEQUIP.DataBind()

            If cboEQUIP.Items.Count > 0 Then
                cboEQUIP.SelectedIndex = 0
            Else
                ' The page goes back after the warning is shown (a redirect here would end the response first).
                ScriptManager.RegisterStartupScript(Me, Me.GetType(), "alert", "alert('É necessário cadastrar equipamentos para associar com batidas'); window.location = 'pgSolicitacoesWeb.aspx';", True)
            End If

        End If
    End Sub

    Protected Sub lnkOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lnkOk.Click
        ' Stores the id value of the selected row before leaving with acao=equipamento.
        Session("FDEditarEquipamento") = cboEQUIP.SelectedValue
        Response.Redirect("pgSolicitacoesWeb.aspx?acao=equipamento")
    End Sub


    ''' <summary>
    ''' Refills the list each time the box changes, switching between the filtered and the full
    ''' query.
    ''' </summary>
    Protected Sub chkTODOS_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkTODOS.CheckedChanged
        EncheCombo()


    End Sub
End Class
