Option Strict On
Option Explicit On


Partial Public Class Paginas_pgSelecionarJustificativa

    '''<summary>
    '''Controle ScriptManager1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''Controle lblTitulo.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lblTitulo As Global.System.Web.UI.WebControls.Label

    '''<summary>
    '''Controle radSelecionar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents radSelecionar As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''Controle lstJustificativas.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lstJustificativas As Global.System.Web.UI.WebControls.ListBox

    '''<summary>
    '''Controle radInformarNova.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents radInformarNova As Global.System.Web.UI.WebControls.RadioButton

    '''<summary>
    '''Controle txtJustificativa.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtJustificativa As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle div_nova_just.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents div_nova_just As Global.System.Web.UI.HtmlControls.HtmlGenericControl

    '''<summary>
    '''Controle lnkConcluir.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkConcluir As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle lnkFechar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents lnkFechar As Global.System.Web.UI.WebControls.LinkButton

    '''<summary>
    '''Controle updProcurar.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents updProcurar As Global.System.Web.UI.UpdatePanel

    '''<summary>
    '''Controle form1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo movendo a declaração do campo do arquivo do designer ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm
End Class
