Option Strict On
Option Explicit On


Partial Public Class Paginas_pgSobreAviso

    '''<summary>
    '''Controle lblCarregando.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblCarregando As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblTitulo.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblResposta.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblResposta As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle updResposta.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents updResposta As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle cabecalho.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents cabecalho As Global.ASP.paginas_dadosusuario_ascx

    '''<summary>
    '''Controle lblPeriodo.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblPeriodo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle txtDataIni.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtDataIni As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskDataIni.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskDataIni As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle imbCalendarioIni.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents imbCalendarioIni As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Controle lblAte.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblAte As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle txtDataFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtDataFim As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskDataFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskDataFim As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle imbCalendarioFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents imbCalendarioFim As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Controle lnkAtualizar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkAtualizar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle updData.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents updData As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle lnkIncluir.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkIncluir As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle lnkAlterar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkAlterar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle lnkExcluir.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkExcluir As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle updBotoes.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents updBotoes As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle lnkVoltar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkVoltar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle lblAviso.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblAviso As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle divAviso.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents divAviso As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle updAvisoCentro.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents updAvisoCentro As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle grvGrade.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents grvGrade As Global.System.Web.UI.WebControls.GridView

    '''<summary>
    '''Controle updGrade.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents updGrade As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle lblData.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblData As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle txtData.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtData As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskData.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskData As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle imbData.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents imbData As Global.System.Web.UI.WebControls.ImageButton

    '''<summary>
    '''Controle updDataDados.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents updDataDados As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle lblInicio.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblInicio As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle txtInicio.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtInicio As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskInicio.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskInicio As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle lblFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblFim As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle txtFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtFim As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskFim As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle lblObs.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblObs As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle txtObs.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtObs As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle lnkCancelar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkCancelar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle lnkConcluir.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkConcluir As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle hidID.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents hidID As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Controle divDados.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents divDados As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle updDados.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents updDados As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle hidCalendario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents hidCalendario As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Controle calendario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents calendario As Global.System.Web.UI.WebControls.Calendar

    '''<summary>
    '''Controle lnkCalendarioFechar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkCalendarioFechar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle divCalendario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents divCalendario As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle updCalendario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração de campo, movendo-o do arquivo de designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents updCalendario As Global.System.Web.UI.UpdatePanel
End Class
