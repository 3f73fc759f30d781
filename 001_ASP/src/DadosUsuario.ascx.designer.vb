Option Strict On
Option Explicit On

Partial Public Class Paginas_DadosUsuario

    '''<summary>
    '''Controle imgFoto.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents imgFoto As Global.System.Web.UI.WebControls.Image

    '''<summary>
    '''Controle lblEstrutura.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblEstrutura As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblEstruturaAtual.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblEstruturaAtual As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lnkAlterar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkAlterar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle divFiltroEstruturas.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents divFiltroEstruturas As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle lblFuncionario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblFuncionario As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle cboFuncionario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents cboFuncionario As Global.System.Web.UI.WebControls.DropDownList

    '''<summary>
    '''Controle divFuncionario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents divFuncionario As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle lblNome.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblNome As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblNomeFuncionario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblNomeFuncionario As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle divNomePessoa.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents divNomePessoa As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle lblDepto.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblDepto As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblDeptoFuncionario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblDeptoFuncionario As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblfuncao.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblfuncao As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblFuncaoFuncionario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblFuncaoFuncionario As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblNPis.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblNPis As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle lblPisFuncionario.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblPisFuncionario As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle div_pis.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents div_pis As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle hidDATA.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents hidDATA As Global.System.Web.UI.WebControls.HiddenField

    '''<summary>
    '''Controle updDadosAdd.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo-a do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents updDadosAdd As Global.System.Web.UI.UpdatePanel
End Class
