Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class paginas_dadosusuario_ascx
        Inherits Global.Paginas_DadosUsuario

        Private Shared __initialized As Boolean

        Private Shared __stringResource As Object

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Paginas/DadosUsuario.ascx"
            If Not __initialized Then
                __initialized = True
            End If
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlimgFoto() As Image
            Dim __ctrl As Image = New Image()
            Me.imgFoto = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.Height = New Unit(85, UnitType.Pixel)
            __ctrl.Width = New Unit(113, UnitType.Pixel)
            __ctrl.ID = "imgFoto"
            __ctrl.BorderColor = System.Drawing.Color.Black
            __ctrl.BorderWidth = New Unit(1, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblEstrutura() As Label
            Dim __ctrl As Label = New Label()
            Me.lblEstrutura = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblEstrutura"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Estrutura"
            __ctrl.Width = New Unit(87, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblEstruturaAtual() As Label
            Dim __ctrl As Label = New Label()
            Me.lblEstruturaAtual = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblEstruturaAtual"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Todas"
            __ctrl.Width = New Unit(150, UnitType.Pixel)
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllnkAlterar() As LinkButton
            Dim __ctrl As LinkButton = New LinkButton()
            Me.lnkAlterar = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lnkAlterar"
            __ctrl.Text = "Alterar Filtro"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldivFiltroEstruturas() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divFiltroEstruturas = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divFiltroEstruturas"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: auto; width: 100%;")
            Dim lblEstruturaCtrl As Label
            Dim lblEstruturaAtualCtrl As Label
            Dim lnkAlterarCtrl As LinkButton
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div style=""float:left; width:100%; margin-top:5px;"">" & vbCrLf & "            "))
            lblEstruturaCtrl = Me.__BuildControllblEstrutura()
            __parser.AddParsedSubObject(lblEstruturaCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            lblEstruturaAtualCtrl = Me.__BuildControllblEstruturaAtual()
            __parser.AddParsedSubObject(lblEstruturaAtualCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            lnkAlterarCtrl = Me.__BuildControllnkAlterar()
            __parser.AddParsedSubObject(lnkAlterarCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblFuncionario() As Label
            Dim __ctrl As Label = New Label()
            Me.lblFuncionario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblFuncionario"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Funcionário"
            __ctrl.Width = New Unit(87, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlcboFuncionario() As DropDownList
            Dim __ctrl As DropDownList = New DropDownList()
            Me.cboFuncionario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "cboFuncionario"
            __ctrl.AutoPostBack = True
            __ctrl.CssClass = "PaginasTextBox"
            __ctrl.Width = New Unit(215, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldivFuncionario() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divFuncionario = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divFuncionario"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "height: auto; width: 100%;")
            Dim lblFuncionarioCtrl As Label
            Dim cboFuncionarioCtrl As DropDownList
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        <div style=""float:left; width:100%; margin-top:5px;"">" & vbCrLf & "            "))
            lblFuncionarioCtrl = Me.__BuildControllblFuncionario()
            __parser.AddParsedSubObject(lblFuncionarioCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            cboFuncionarioCtrl = Me.__BuildControlcboFuncionario()
            __parser.AddParsedSubObject(cboFuncionarioCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            <br />" & vbCrLf & "        </div>" & vbCrLf & "    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblNome() As Label
            Dim __ctrl As Label = New Label()
            Me.lblNome = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblNome"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Funcionário"
            __ctrl.Width = New Unit(87, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblNomeFuncionario() As Label
            Dim __ctrl As Label = New Label()
            Me.lblNomeFuncionario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblNomeFuncionario"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldivNomePessoa() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.divNomePessoa = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "divNomePessoa"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:100%; ")
            Dim lblNomeCtrl As Label
            Dim lblNomeFuncionarioCtrl As Label
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            lblNomeCtrl = Me.__BuildControllblNome()
            __parser.AddParsedSubObject(lblNomeCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            lblNomeFuncionarioCtrl = Me.__BuildControllblNomeFuncionario()
            __parser.AddParsedSubObject(lblNomeFuncionarioCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblDepto() As Label
            Dim __ctrl As Label = New Label()
            Me.lblDepto = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblDepto"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Departamento"
            __ctrl.Width = New Unit(87, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblDeptoFuncionario() As Label
            Dim __ctrl As Label = New Label()
            Me.lblDeptoFuncionario = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblDeptoFuncionario"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblfuncao() As Label
            Dim __ctrl As Label = New Label()
            Me.lblfuncao = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblfuncao"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Função"
            __ctrl.Width = New Unit(87, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblFuncaoFuncionario() As Label
            Dim __ctrl As Label = New Label()
            Me.lblFuncaoFuncionario = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblFuncaoFuncionario"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblNPis() As Label
            Dim __ctrl As Label = New Label()
            Me.lblNPis = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblNPis"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Text = "Nº PIS"
            __ctrl.Width = New Unit(87, UnitType.Pixel)
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControllblPisFuncionario() As Label
            Dim __ctrl As Label = New Label()
            Me.lblPisFuncionario = __ctrl
            __ctrl.ApplyStyleSheetSkin(Me.Page)
            __ctrl.ID = "lblPisFuncionario"
            __ctrl.CssClass = "PaginasLabel"
            __ctrl.Font.Bold = True
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldiv_pis() As HtmlGenericControl
            Dim __ctrl As HtmlGenericControl = New HtmlGenericControl("div")
            Me.div_pis = __ctrl
            __ctrl.TemplateControl = Me
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "width:100%;")
            __ctrl.ID = "div_pis"
            Dim lblNPisCtrl As Label
            Dim lblPisFuncionarioCtrl As Label
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            lblNPisCtrl = Me.__BuildControllblNPis()
            __parser.AddParsedSubObject(lblNPisCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            lblPisFuncionarioCtrl = Me.__BuildControllblPisFuncionario()
            __parser.AddParsedSubObject(lblPisFuncionarioCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhidDATA() As HiddenField
            Dim __ctrl As HiddenField = New HiddenField()
            Me.hidDATA = __ctrl
            __ctrl.TemplateControl = Me
            __ctrl.ID = "hidDATA"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControl__control2(ByVal __ctrl As Control)
            Dim imgFotoCtrl As Image
            Dim hidDATACtrl As HiddenField
            Dim divFiltroEstruturasCtrl As HtmlGenericControl
            Dim divFuncionarioCtrl As HtmlGenericControl
            Dim divNomePessoaCtrl As HtmlGenericControl
            Dim lblDeptoCtrl As Label
            Dim lblDeptoFuncionarioCtrl As Label
            Dim lblfuncaoCtrl As Label
            Dim lblFuncaoFuncionarioCtrl As Label
            Dim divPisCtrl As HtmlGenericControl
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<div style=""height:auto; width: 510px;"">" & vbCrLf & "    <div style=""float: right; width: 59%; height: 30px; position: absolute; margin: 0 0 0 520px;"">" & vbCrLf & "        "))
            imgFotoCtrl = Me.__BuildControlimgFoto()
            __parser.AddParsedSubObject(imgFotoCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & vbCrLf & "    "))
            divFiltroEstruturasCtrl = Me.__BuildControldivFiltroEstruturas()
            __parser.AddParsedSubObject(divFiltroEstruturasCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "    "))
            divFuncionarioCtrl = Me.__BuildControldivFuncionario()
            __parser.AddParsedSubObject(divFuncionarioCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            divNomePessoaCtrl = Me.__BuildControldivNomePessoa()
            __parser.AddParsedSubObject(divNomePessoaCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divDadosAdicionais"" style=""width: 100%;"">" & vbCrLf & "        <div style=""width:100%;"">" & vbCrLf & "            "))
            lblDeptoCtrl = Me.__BuildControllblDepto()
            __parser.AddParsedSubObject(lblDeptoCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            lblDeptoFuncionarioCtrl = Me.__BuildControllblDeptoFuncionario()
            __parser.AddParsedSubObject(lblDeptoFuncionarioCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        <div style=""width:100%;"">" & vbCrLf & "            "))
            lblfuncaoCtrl = Me.__BuildControllblfuncao()
            __parser.AddParsedSubObject(lblfuncaoCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            "))
            lblFuncaoFuncionarioCtrl = Me.__BuildControllblFuncaoFuncionario()
            __parser.AddParsedSubObject(lblFuncaoFuncionarioCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        </div>" & vbCrLf & "        "))
            divPisCtrl = Me.__BuildControldiv_pis()
            __parser.AddParsedSubObject(divPisCtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    </div>" & vbCrLf & "</div>" & vbCrLf))
            hidDATACtrl = Me.__BuildControlhidDATA()
            __parser.AddParsedSubObject(hidDATACtrl)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlupdDadosAdd() As UpdatePanel
            Dim __ctrl As UpdatePanel = New UpdatePanel()
            Me.updDadosAdd = __ctrl
            __ctrl.ContentTemplate = New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControl__control2))
            __ctrl.ID = "updDadosAdd"
            __ctrl.UpdateMode = UpdatePanelUpdateMode.Conditional
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_dadosusuario_ascx)
            Dim updDadosAddCtrl As UpdatePanel
            Dim __parser As IParserAccessor = CType(__ctrl, IParserAccessor)
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<asp:Content></asp:Content>" & vbCrLf & vbCrLf))
            updDadosAddCtrl = Me.__BuildControlupdDadosAdd()
            __parser.AddParsedSubObject(updDadosAddCtrl)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
        End Sub
    End Class
End Namespace
