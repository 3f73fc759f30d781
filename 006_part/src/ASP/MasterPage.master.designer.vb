Option Strict On
Option Explicit On

Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports System.Web.UI.WebControls

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class paginas_masterpage_master
        Inherits Global.Paginas_MasterPage

        Private Shared __initialized As Boolean
        Private __Template_head As ITemplate
        Private __Template_ContentPlaceHolder1 As ITemplate

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Paginas/MasterPage.master"
            If Not __initialized Then
                __initialized = True
            End If
            Me.ContentPlaceHolders.Add("head")
            Me.ContentPlaceHolders.Add("contentplaceholder1")
        End Sub

        Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
            Get
                Return False
            End Get
        End Property

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control3() As HtmlTitle
            Dim __ctrl As New HtmlTitle()
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl("Ponto Galnelia 4 - Módulo Web"))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlhead() As ContentPlaceHolder
            Dim __ctrl As New ContentPlaceHolder()
            Me.head = __ctrl
            __ctrl.ID = "head"
            If Me.ContentTemplates IsNot Nothing Then
                Me.__Template_head = CType(Me.ContentTemplates("head"), ITemplate)
            End If
            If Me.__Template_head IsNot Nothing Then
                Me.__Template_head.InstantiateIn(__ctrl)
            Else
                Dim __parser As IParserAccessor = __ctrl
                __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            End If
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControl__control2() As HtmlHead
            Dim __ctrl As New HtmlHead("head")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    "))
            __parser.AddParsedSubObject(Me.__BuildControl__control3())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <meta http-equiv=""Pragma"" content=""no-cache"" />" & vbCrLf & "    <meta http-equiv=""Expires"" content=""-1"" />" & vbCrLf & "    <meta http-equiv=""X-UA-Compatible"" content=""IE=7"">" & vbCrLf & "    <link href=""../App_Themes/Padrao/Padrao.css"" rel=""Stylesheet"" type=""text/css"" />" & vbCrLf & vbCrLf & "    <script type=""text/javascript"" src=""gerais.js""></script>" & vbCrLf & vbCrLf & "    "))
            __parser.AddParsedSubObject(Me.__BuildControlhead())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControldivLogo() As HtmlGenericControl
            Dim __ctrl As New HtmlGenericControl("div")
            Me.divLogo = __ctrl
            __ctrl.ID = "divLogo"
            CType(__ctrl, IAttributeAccessor).SetAttribute("style", "position:relative; width:70%; height:200px; background-image:url('../Imagens/master_logo.jpg'); background-position:left; background-repeat:no-repeat; float:left; overflow:hidden;")
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    " & vbCrLf & "                "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlmenu1() As Global.ASP.paginas_menu_ascx
            Dim __ctrl As New Global.ASP.paginas_menu_ascx()
            Me.menu1 = __ctrl
            __ctrl.InitializeAsUserControl(Me.Page)
            __ctrl.ID = "menu1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlScriptManager1() As ScriptManager
            Dim __ctrl As New ScriptManager()
            Me.ScriptManager1 = __ctrl
            __ctrl.ID = "ScriptManager1"
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlContentPlaceHolder1() As ContentPlaceHolder
            Dim __ctrl As New ContentPlaceHolder()
            Me.ContentPlaceHolder1 = __ctrl
            __ctrl.ID = "ContentPlaceHolder1"
            If Me.ContentTemplates IsNot Nothing Then
                Me.__Template_ContentPlaceHolder1 = CType(Me.ContentTemplates("ContentPlaceHolder1"), ITemplate)
            End If
            If Me.__Template_ContentPlaceHolder1 IsNot Nothing Then
                Me.__Template_ContentPlaceHolder1.InstantiateIn(__ctrl)
            Else
                Dim __parser As IParserAccessor = __ctrl
                __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            End If
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Function __BuildControlform1() As HtmlForm
            Dim __ctrl As New HtmlForm()
            Me.form1 = __ctrl
            __ctrl.ID = "form1"
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    " & vbCrLf & "        <div id=""divPagina"" style=""margin:0px 70px 0px 70px; min-width:711px; width:100%;"">" & vbCrLf & "            " & vbCrLf & "            <div id=""divCabecalho"" style=""position:relative; height:200px; width:100%; overflow:hidden; top: 28px;"">" & vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControldivLogo())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "            " & vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlmenu1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            " & vbCrLf & "            <div id=""divConteudo"" style=""position:relative; background-color:#EFEFEF; min-width:711px; width:100%; background-attachment:fixed; background-position:bottom; background-repeat:no-repeat; padding-bottom:28px;"">" & vbCrLf & "            " & vbCrLf & "                "))
            __parser.AddParsedSubObject(Me.__BuildControlScriptManager1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "                    "))
            __parser.AddParsedSubObject(Me.__BuildControlContentPlaceHolder1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" & vbCrLf & "        </div>" & vbCrLf & "    "))
            Return __ctrl
        End Function

        <System.Diagnostics.DebuggerNonUserCode()> _
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_masterpage_master)
            Dim __parser As IParserAccessor = __ctrl
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf & vbCrLf))
            __parser.AddParsedSubObject(Me.__BuildControl__control2())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf & "<body>" & vbCrLf & "    "))
            __parser.AddParsedSubObject(Me.__BuildControlform1())
            __parser.AddParsedSubObject(New LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>" & vbCrLf))
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
        End Sub
    End Class
End Namespace
