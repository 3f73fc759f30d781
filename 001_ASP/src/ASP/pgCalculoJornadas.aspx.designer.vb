Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.WebControls
Imports System.Web.UI.HtmlControls
Imports AjaxControlToolkit

Namespace ASP
<System.Runtime.CompilerServices.CompilerGlobalScope()>
Public Class paginas_pgcalculojornadas_aspx
    Inherits Global.Paginas_pgCalculoJornadas

    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Paginas/pgCalculoJornadas.aspx"
        Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents As Boolean
        Get
            Return False
        End Get
    End Property

    Private Function BuildTitle() As HtmlTitle
        Dim title As New HtmlTitle()
        Dim parser As IParserAccessor = title
        parser.AddParsedSubObject(New LiteralControl("Cálculo de Jornadas"))
        Return title
    End Function

    Private Function BuildHead() As HtmlHead
        Dim head As New HtmlHead("head")
        Dim title As HtmlTitle = BuildTitle()
        Dim parser As IParserAccessor = head
        parser.AddParsedSubObject(title)
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <link href=""estilo.css"" rel=""stylesheet"" type=""text/css"" />" & vbCrLf))
        Return head
    End Function

    Private Function BuildScriptManager1() As ScriptManager
        Dim manager As New ScriptManager()
        ScriptManager1 = manager
        manager.ID = "ScriptManager1"
        Return manager
    End Function

    Private Function BuildTxtEntrada1() As TextBox
        Dim textBox As New TextBox()
        txtEntrada1 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtEntrada1"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskEntrada1() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskEntrada1 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskEntrada1"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtEntrada1"
        Return extender
    End Function

    Private Function BuildTxtSaida1() As TextBox
        Dim textBox As New TextBox()
        txtSaida1 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtSaida1"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskSaida1() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskSaida1 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskSaida1"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtSaida1"
        Return extender
    End Function

    Private Function BuildTxtEntrada2() As TextBox
        Dim textBox As New TextBox()
        txtEntrada2 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtEntrada2"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskEntrada2() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskEntrada2 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskEntrada2"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtEntrada2"
        Return extender
    End Function

    Private Function BuildTxtSaida2() As TextBox
        Dim textBox As New TextBox()
        txtSaida2 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtSaida2"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskSaida2() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskSaida2 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskSaida2"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtSaida2"
        Return extender
    End Function

    Private Function BuildTxtEntrada3() As TextBox
        Dim textBox As New TextBox()
        txtEntrada3 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtEntrada3"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskEntrada3() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskEntrada3 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskEntrada3"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtEntrada3"
        Return extender
    End Function

    Private Function BuildTxtSaida3() As TextBox
        Dim textBox As New TextBox()
        txtSaida3 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtSaida3"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskSaida3() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskSaida3 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskSaida3"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtSaida3"
        Return extender
    End Function

    Private Function BuildTxtEntrada4() As TextBox
        Dim textBox As New TextBox()
        txtEntrada4 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtEntrada4"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskEntrada4() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskEntrada4 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskEntrada4"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtEntrada4"
        Return extender
    End Function

    Private Function BuildTxtSaida4() As TextBox
        Dim textBox As New TextBox()
        txtSaida4 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtSaida4"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskSaida4() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskSaida4 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskSaida4"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtSaida4"
        Return extender
    End Function

    Private Function BuildTxtEntrada5() As TextBox
        Dim textBox As New TextBox()
        txtEntrada5 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtEntrada5"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskEntrada5() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskEntrada5 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskEntrada5"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtEntrada5"
        Return extender
    End Function

    Private Function BuildTxtSaida5() As TextBox
        Dim textBox As New TextBox()
        txtSaida5 = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtSaida5"
        textBox.CssClass = "PaginasTextBox"
        textBox.BorderStyle = BorderStyle.None
        textBox.Height = New Unit(13.0, UnitType.Pixel)
        textBox.Width = New Unit(40.0, UnitType.Pixel)
        Return textBox
    End Function

    Private Function BuildMskSaida5() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskSaida5 = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskSaida5"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtSaida5"
        Return extender
    End Function

    Private Function BuildTxtNotIni() As TextBox
        Dim textBox As New TextBox()
        txtNotIni = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtNotIni"
        textBox.CssClass = "PaginasTextBox"
        textBox.Width = New Unit(50.0, UnitType.Pixel)
        textBox.Text = "22:00"
        Return textBox
    End Function

    Private Function BuildMskNotIni() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskNotIni = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskNotIni"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtNotIni"
        Return extender
    End Function

    Private Function BuildTxtNotFim() As TextBox
        Dim textBox As New TextBox()
        txtNotFim = textBox
        textBox.ApplyStyleSheetSkin(Me)
        textBox.ID = "txtNotFim"
        textBox.CssClass = "PaginasTextBox"
        textBox.Width = New Unit(50.0, UnitType.Pixel)
        textBox.Text = "05:00"
        Return textBox
    End Function

    Private Function BuildMskNotFim() As MaskedEditExtender
        Dim extender As New MaskedEditExtender()
        mskNotFim = extender
        extender.ApplyStyleSheetSkin(Me)
        extender.ID = "mskNotFim"
        extender.ClearMaskOnLostFocus = False
        extender.Mask = "99:99"
        extender.MaskType = MaskedEditType.None
        extender.TargetControlID = "txtNotFim"
        Return extender
    End Function

    Private Function BuildForm1() As HtmlForm
        Dim form As New HtmlForm()
        form1 = form
        form.ID = "form1"
        CType(form, IAttributeAccessor).SetAttribute("style", "padding:10px 10px 10px 10px;")
        Dim parser As IParserAccessor = form
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    " & vbCrLf & "    "))
        parser.AddParsedSubObject(BuildScriptManager1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            "    <table border=""0"" cellpadding=""1"" cellspacing=""1"">" & vbCrLf &
            "            <tr>" & vbCrLf &
            "                <td class=""PaginasLabel"">" & vbCrLf &
            "                    Entrada" & vbCrLf &
            "                </td>" & vbCrLf &
            "                <td colspan=""2"" class=""PaginasLabel"">" & vbCrLf &
            "                    Saída " & vbCrLf &
            "                </td>" & vbCrLf &
            "            </tr>" & vbCrLf &
            vbCrLf &
            "            <tr>" & vbCrLf &
            "                <td class=""PaginasLabel"">" & vbCrLf &
            "                    1" & vbCrLf &
            "                </td>" & vbCrLf &
            "                <td>" & vbCrLf &
            "                    "))
        parser.AddParsedSubObject(BuildTxtEntrada1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskEntrada1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & vbCrLf & "                <td>" & vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildTxtSaida1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskSaida1())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            "                </td>" & vbCrLf &
            "            </tr>" & vbCrLf &
            vbCrLf &
            "            <tr>" & vbCrLf &
            "                <td class=""PaginasLabel"">" & vbCrLf &
            "                    2" & vbCrLf &
            "                </td>" & vbCrLf &
            "                <td>" & vbCrLf &
            "                    "))
        parser.AddParsedSubObject(BuildTxtEntrada2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskEntrada2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & vbCrLf & "                <td>" & vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildTxtSaida2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskSaida2())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            "                </td>" & vbCrLf &
            "            </tr>" & vbCrLf &
            vbCrLf &
            "            <tr>" & vbCrLf &
            "                <td class=""PaginasLabel"">" & vbCrLf &
            "                    3" & vbCrLf &
            "                </td>" & vbCrLf &
            "                <td>" & vbCrLf &
            "                    "))
        parser.AddParsedSubObject(BuildTxtEntrada3())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskEntrada3())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & vbCrLf & "                <td>" & vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildTxtSaida3())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskSaida3())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            "                </td>" & vbCrLf &
            "            </tr>" & vbCrLf &
            vbCrLf &
            "            <tr>" & vbCrLf &
            "                <td class=""PaginasLabel"">" & vbCrLf &
            "                    4" & vbCrLf &
            "                </td>" & vbCrLf &
            "                <td>" & vbCrLf &
            "                    "))
        parser.AddParsedSubObject(BuildTxtEntrada4())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskEntrada4())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & vbCrLf & "                <td>" & vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildTxtSaida4())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskSaida4())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            "                </td>" & vbCrLf &
            "            </tr>" & vbCrLf &
            vbCrLf &
            "            <tr>" & vbCrLf &
            "                <td class=""PaginasLabel"">" & vbCrLf &
            "                    5" & vbCrLf &
            "                </td>" & vbCrLf &
            "                <td>" & vbCrLf &
            "                    "))
        parser.AddParsedSubObject(BuildTxtEntrada5())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskEntrada5())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                </td>" & vbCrLf & vbCrLf & "                <td>" & vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildTxtSaida5())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
        parser.AddParsedSubObject(BuildMskSaida5())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            "                </td>" & vbCrLf &
            "            </tr>" & vbCrLf &
            vbCrLf &
            "            <tr>" & vbCrLf &
            "                <td class=""PaginasLabel"">" & vbCrLf &
            "                    Noturno" & vbCrLf &
            "                </td>" & vbCrLf &
            vbCrLf &
            "                <td colspan=""2"" class=""PaginasLabel"">" & vbCrLf &
            "                    "))
        parser.AddParsedSubObject(BuildTxtNotIni())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        parser.AddParsedSubObject(BuildMskNotIni())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "        " & vbCrLf & "                <span class=""PaginasLabel"" style=""vertical-align:text-bottom;"">&nbsp as</span>" & vbCrLf & vbCrLf & "                "))
        parser.AddParsedSubObject(BuildTxtNotFim())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                "))
        parser.AddParsedSubObject(BuildMskNotFim())
        parser.AddParsedSubObject(New LiteralControl(vbCrLf &
            "                </td>" & vbCrLf &
            "            </tr>" & vbCrLf &
            "        </table>" & vbCrLf &
            "    "))
        Return form
    End Function

    Private Sub BuildControlTree(page As paginas_pgcalculojornadas_aspx)
        page.EnableEventValidation = False
        page.Theme = "padrao"
        page.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
        InitializeCulture()
        Dim head As HtmlHead = BuildHead()
        Dim parser As IParserAccessor = page
        parser.AddParsedSubObject(head)
        Dim form As HtmlForm = BuildForm1()
        parser.AddParsedSubObject(form)
        page.SetRenderMethodDelegate(New RenderMethod(AddressOf RenderPage))
    End Sub

    Private Sub RenderPage(writer As HtmlTextWriter, parameterContainer As Control)
        writer.Write(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & vbCrLf)
        parameterContainer.Controls(0).RenderControl(writer)
        writer.Write(vbCrLf & vbCrLf & "<body style=""background-color:#EBF0F6;"">" & vbCrLf & "    ")
        parameterContainer.Controls(1).RenderControl(writer)
        writer.Write(vbCrLf & vbCrLf & "    <script type=""text/javascript"" src=""gerais.js""></script>" & vbCrLf & vbCrLf & "    <script type=""text/javascript"">" & vbCrLf & vbCrLf & "        var grid = document.getElementById(""grid"");" & vbCrLf & vbCrLf & "        var txtEnt1 = document.getElementById(""")
        writer.Write(txtEntrada1.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtSai1 = document.getElementById(""")
        writer.Write(txtSaida1.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtEnt2 = document.getElementById(""")
        writer.Write(txtEntrada2.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtSai2 = document.getElementById(""")
        writer.Write(txtSaida2.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtEnt3 = document.getElementById(""")
        writer.Write(txtEntrada3.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtSai3 = document.getElementById(""")
        writer.Write(txtSaida3.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtEnt4 = document.getElementById(""")
        writer.Write(txtEntrada4.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtSai4 = document.getElementById(""")
        writer.Write(txtSaida4.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtEnt5 = document.getElementById(""")
        writer.Write(txtEntrada5.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtSai5 = document.getElementById(""")
        writer.Write(txtSaida5.ClientID)
        writer.Write(""");" & vbCrLf & vbCrLf & "        var txtNotIni = document.getElementById(""")
        writer.Write(txtNotIni.ClientID)
        writer.Write(""");" & vbCrLf & "        var txtNotFim = document.getElementById(""")
        writer.Write(txtNotFim.ClientID)
        writer.Write(""");" & vbCrLf &
            vbCrLf &
            "        function normalizarString(s) {" & vbCrLf &
            "            while (s.indexOf(""-"") > -1)" & vbCrLf &
            "                s = s.replace(""-"", "":"");" & vbCrLf &
            "            while (s.indexOf(""."") > -1)" & vbCrLf &
            "                s = s.replace(""."", "":"");" & vbCrLf &
            "            while (s.indexOf("","") > -1)" & vbCrLf &
            "                s = s.replace("","", "":"");" & vbCrLf &
            "            while (s.indexOf(""/"") > -1)" & vbCrLf &
            "                s = s.replace(""/"", "":"");" & vbCrLf &
            "            while (s.indexOf(""\\"") > -1)" & vbCrLf &
            "                s = s.replace(""\\"", "":"");" & vbCrLf &
            "            while (s.indexOf("" "") > -1)" & vbCrLf &
            "                s = s.replace("" "", """");" & vbCrLf &
            vbCrLf &
            "            return s;" & vbCrLf &
            "        }" & vbCrLf &
            "    </script>" & vbCrLf &
            "</body>" & vbCrLf &
            "</html>" & vbCrLf)
    End Sub

    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        BuildControlTree(Me)
        Request.ValidateInput()
    End Sub

    Public Overrides Function GetTypeHashCode() As Integer
        Return 1121715014
    End Function

    Public Overrides Sub ProcessRequest(context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub
End Class
End Namespace
