' On first load, fills lstJustificativas with the sorted names not blocked for the web module; on
' postbacks the list keeps its items.
Imports SOLLARAWeb.BancoDeDados

Partial Class Paginas_pgSelecionarJustificativa
    Inherits System.Web.UI.Page

    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        If Not Page.IsPostBack Then

            Dim db As New BancoDeDados(Server.MapPath("..\"))

            Dim dt As DataTable = db.RetornaTabela("select nome from justificativas where BloquearModWeb = " & db.BooleanSQL(False) & " order by nome")

            lstJustificativas.DataSource = dt
            lstJustificativas.DataTextField = "nome"
            lstJustificativas.DataBind()

            ' When hidden, div_nova_just is not rendered, so the client script finds no
            ' radInformarNova and leaves the list enabled.
            If Not Session("PermissaoNovasJust") Then
                div_nova_just.Visible = False
            End If

        End If

    End Sub

End Class
