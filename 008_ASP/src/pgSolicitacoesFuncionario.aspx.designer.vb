Partial Public Class Paginas_pgSolicitacoesFuncionario

    '''<summary>
    '''Controle lblTitulo.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblResposta.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblResposta As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle updResposta.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents updResposta As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle cabecalho.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents cabecalho As Global.ASP.paginas_dadosusuario_ascx

    '''<summary>
    '''Controle lblPendente.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblPendente As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle cboESTADO.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents cboESTADO As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Controle lblPeriodo.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblPeriodo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle txtPeriodoIni.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtPeriodoIni As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskPeriodoIni.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskPeriodoIni As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle imbCalendarioIni.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents imbCalendarioIni As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Controle lblAte.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblAte As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle txtPeriodoFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtPeriodoFim As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskPeriodoFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskPeriodoFim As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle imbCalendarioFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents imbCalendarioFim As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Controle hidTipoData.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents hidTipoData As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Controle updDatas.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents updDatas As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle lnkAtualizar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkAtualizar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle calendario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents calendario As Global.System.Web.UI.WebControls.Calendar

    '''<summary>
    '''Controle lnkCalendarioFechar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkCalendarioFechar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle divCalendario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents divCalendario As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle updCalendario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents updCalendario As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle grvGrade.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents grvGrade As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Controle updGrade.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campo do arquivo de design para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents updGrade As Global.System.Web.UI.UpdatePanel
End Class
