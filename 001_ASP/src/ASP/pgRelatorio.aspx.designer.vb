Option Strict On
Option Explicit On


Namespace ASP

<System.Runtime.CompilerServices.CompilerGlobalScope()> _
Public Class paginas_pgrelatorio_aspx
    Inherits Paginas_pgRelatorio

    Private Shared __initialized As Boolean
    Private Shared __fileDependencies As Object

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
        Me.AppRelativeVirtualPath = "~/Paginas/pgRelatorio.aspx"
        If Not __initialized Then
            Dim dependencies As String() = New String(1) {}
            dependencies(0) = "~/Paginas/pgRelatorio.aspx"
            dependencies(1) = "~/Paginas/pgRelatorio.aspx.vb"
            __fileDependencies = Me.GetWrappedFileDependencies(dependencies)
            __initialized = True
        End If
        Me.Server.ScriptTimeout = 30000000
    End Sub

    Protected Overrides ReadOnly Property SupportAutoEvents() As Boolean
        Get
            Return False
        End Get
    End Property

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControl__control2() As System.Web.UI.HtmlControls.HtmlTitle
        Dim title As New System.Web.UI.HtmlControls.HtmlTitle()
        Return title
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlHead1() As System.Web.UI.HtmlControls.HtmlHead
        Dim head As New System.Web.UI.HtmlControls.HtmlHead("head")
        Head1 = head
        head.ID = "Head1"
        Dim title As System.Web.UI.HtmlControls.HtmlTitle = __BuildControl__control2()
        Dim parser As System.Web.UI.IParserAccessor = head
        parser.AddParsedSubObject(title)
        Return head
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlStiWebViewer1() As Stimulsoft.Report.Web.StiWebViewer
        Dim viewer As New Stimulsoft.Report.Web.StiWebViewer()
        StiWebViewer1 = viewer
        viewer.ApplyStyleSheetSkin(Me)
        viewer.ID = "StiWebViewer1"
        viewer.Height = New System.Web.UI.WebControls.Unit(500.0, System.Web.UI.WebControls.UnitType.Pixel)
        viewer.Width = New System.Web.UI.WebControls.Unit(500.0, System.Web.UI.WebControls.UnitType.Pixel)
        viewer.ContentAlignment = Stimulsoft.Report.Web.StiContentAlignment.Center
        viewer.PrintMode = Stimulsoft.Report.Web.StiPrintMode.Pdf
        viewer.ViewMode = Stimulsoft.Report.Web.StiWebViewMode.WholeReport
        viewer.GlobalizationFile = "Bin/Stimulsoft.Language.pt-BR.xml"
        Return viewer
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Function __BuildControlform1() As System.Web.UI.HtmlControls.HtmlForm
        Dim form As New System.Web.UI.HtmlControls.HtmlForm()
        form1 = form
        form.ID = "form1"
        Dim viewer As Stimulsoft.Report.Web.StiWebViewer
        Dim parser As System.Web.UI.IParserAccessor = form
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    <div>" & vbCrLf & "        "))
        viewer = __BuildControlStiWebViewer1()
        parser.AddParsedSubObject(viewer)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "    </div>" & vbCrLf & "    "))
        Return form
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgrelatorio_aspx)
        __ctrl.EnableEventValidation = False
        __ctrl.Theme = "padrao"
        __ctrl.ViewStateEncryptionMode = System.Web.UI.ViewStateEncryptionMode.Never
        Me.InitializeCulture()
        Dim head As System.Web.UI.HtmlControls.HtmlHead
        Dim form As System.Web.UI.HtmlControls.HtmlForm
        Dim parser As System.Web.UI.IParserAccessor = __ctrl
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & vbCrLf & "<!DOCTYPE html PUBLIC ""-//W3C//DTD XHTML 1.0 Transitional//EN"" ""http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd"">" & vbCrLf & vbCrLf & "<html xmlns=""http://www.w3.org/1999/xhtml"">" & vbCrLf))
        head = __BuildControlHead1()
        parser.AddParsedSubObject(head)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "<body>" & vbCrLf & "    "))
        form = __BuildControlform1()
        parser.AddParsedSubObject(form)
        parser.AddParsedSubObject(New System.Web.UI.LiteralControl(vbCrLf & "</body>" & vbCrLf & "</html>"))
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub FrameworkInitialize()
        MyBase.FrameworkInitialize()
        __BuildControlTree(Me)
        Me.AddWrappedFileDependencies(__fileDependencies)
        Me.Request.ValidateInput()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Function GetTypeHashCode() As Integer
        Return -1483111685
    End Function

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Overrides Sub ProcessRequest(ByVal context As System.Web.HttpContext)
        MyBase.ProcessRequest(context)
    End Sub

End Class
End Namespace
