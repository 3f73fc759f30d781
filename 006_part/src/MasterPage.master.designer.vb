Option Strict On
Option Explicit On


Partial Public Class Paginas_MasterPage

    '''<summary>
    '''Controle head.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campos do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents head As Global.System.Web.UI.WebControls.ContentPlaceHolder

    '''<summary>
    '''Controle divLogo.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campos do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents divLogo As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle menu1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campos do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents menu1 As Global.ASP.paginas_menu_ascx

    '''<summary>
    '''Controle ScriptManager1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campos do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''Controle ContentPlaceHolder1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campos do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents ContentPlaceHolder1 As Global.System.Web.UI.WebControls.ContentPlaceHolder

    '''<summary>
    '''Controle form1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Para modificar, mova a declaração de campos do arquivo de designer para o arquivo code-behind.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
