Option Strict On
Option Explicit On


Public Class Paginas_pgCalculoJornadas
    Inherits System.Web.UI.Page
    Implements System.Web.SessionState.IRequiresSessionState

    '''<summary>
    '''Controle ScriptManager1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents ScriptManager1 As Global.System.Web.UI.ScriptManager

    '''<summary>
    '''Controle txtEntrada1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtEntrada1 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskEntrada1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskEntrada1 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtSaida1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtSaida1 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskSaida1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskSaida1 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtEntrada2.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtEntrada2 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskEntrada2.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskEntrada2 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtSaida2.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtSaida2 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskSaida2.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskSaida2 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtEntrada3.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtEntrada3 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskEntrada3.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskEntrada3 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtSaida3.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtSaida3 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskSaida3.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskSaida3 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtEntrada4.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtEntrada4 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskEntrada4.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskEntrada4 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtSaida4.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtSaida4 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskSaida4.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskSaida4 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtEntrada5.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtEntrada5 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskEntrada5.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskEntrada5 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtSaida5.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtSaida5 As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskSaida5.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskSaida5 As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtNotIni.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtNotIni As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskNotIni.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskNotIni As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle txtNotFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents txtNotFim As Global.System.Web.UI.WebControls.TextBox

    '''<summary>
    '''Controle mskNotFim.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents mskNotFim As Global.AjaxControlToolkit.MaskedEditExtender

    '''<summary>
    '''Controle form1.
    '''</summary>
    '''<remarks>
    '''Campo gerado automaticamente.
    '''Modificar a declaração do campo, a mover do arquivo do projeto ao arquivo code-behind.
    '''</remarks>
    Protected WithEvents form1 As Global.System.Web.UI.HtmlControls.HtmlForm

    '''<summary>
    '''Propriedade Profile.
    '''</summary>
    '''<remarks>
    '''Propriedade gerada automaticamente.
    '''</remarks>
    Protected ReadOnly Property Profile() As Global.System.Web.Profile.DefaultProfile
        Get
            Return CType(Me.Context.Profile,Global.System.Web.Profile.DefaultProfile)
        End Get
    End Property

    '''<summary>
    '''Propriedade ApplicationInstance.
    '''</summary>
    '''<remarks>
    '''Propriedade gerada automaticamente.
    '''</remarks>
    Protected ReadOnly Property ApplicationInstance() As Global.System.Web.HttpApplication
        Get
            Return Me.Context.ApplicationInstance
        End Get
    End Property
End Class
