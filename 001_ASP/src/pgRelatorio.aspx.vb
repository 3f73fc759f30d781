Public Class Paginas_pgRelatorio
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    Protected WithEvents Head1 As Global.System.Web.UI.HtmlControls.HtmlHead
    Protected WithEvents StiWebViewer1 As Global.Stimulsoft.Report.Web.StiWebViewer
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    ''' <summary>
    ''' Shows the report that the calling page keeps in Session("relatorio"): the requests
    ''' table of pgSolicitacoesWeb (tipo=web), already marked with the asterisks of
    ''' Session("MATRIZ_ASTERISCO_RELATORIO"), or the parts of pgCalculos' print.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Dim relatorio As Object = Session("relatorio")
        Dim rel As DataSet

        If TypeOf relatorio Is DataSet Then
            rel = CType(relatorio, DataSet)
            Page.Title = rel.DataSetName
        Else
            rel = New DataSet()
            If TypeOf relatorio Is DataTable Then
                ' A copy: the session's table may be shown again.
                Dim tabela As DataTable = CType(relatorio, DataTable).Copy()
                If Request.QueryString("tipo") = "web" Then tabela.TableName = "Solicitações"
                rel.Tables.Add(tabela)
                Page.Title = tabela.TableName
            End If
        End If

        StiWebViewer1.Report = rel

    End Sub

End Class
