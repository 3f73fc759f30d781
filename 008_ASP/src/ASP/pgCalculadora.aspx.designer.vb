Imports System.Runtime.CompilerServices
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.WebControls

Namespace ASP
    <CompilerGlobalScope()>
    Public Class paginas_pgcalculadora_aspx
        Inherits Global.Paginas_pgCalculadora

        Private Shared __initialized As Boolean
        Private Shared __stringResource As Object
        Private Shared __fileDependencies As Object

        <DebuggerNonUserCode()>
        Public Sub New()
            Me.AppRelativeVirtualPath = "~/Paginas/pgCalculadora.aspx"
            If Not __initialized Then
                Dim dependencies(5) As String
                dependencies(0) = "~/Paginas/pgCalculadora.aspx"
                dependencies(1) = "~/Paginas/MasterPage.master"
                dependencies(2) = "~/Paginas/MasterPage.master.vb"
                dependencies(3) = "~/Paginas/Menu.ascx"
                dependencies(4) = "~/Paginas/Menu.ascx.vb"
                dependencies(5) = "~/Paginas/pgCalculadora.aspx.vb"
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

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent1(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <script type=""text/javascript"">" &
                vbCrLf & "        // The boxes and normalizarString are those of pgCalculoJornadas, shown in frmJornadas." &
                vbCrLf & "        function minutos(janela, caixa) {" &
                vbCrLf & "            var s = janela.normalizarString(caixa.value);" &
                vbCrLf & "            if (s.indexOf("":"") < 0)" &
                vbCrLf & "                s = s.substr(0, s.length - 2) + "":"" + s.substr(s.length - 2);" &
                vbCrLf & "            var p = s.split("":"");" &
                vbCrLf & "            var h = parseInt(p[0], 10), m = parseInt(p[1], 10);" &
                vbCrLf & "            return (isNaN(h) || isNaN(m)) ? null : h * 60 + m;" &
                vbCrLf & "        }" &
                vbCrLf &
                vbCrLf & "        function formatar(total) {" &
                vbCrLf & "            var h = Math.floor(total / 60), m = total % 60;" &
                vbCrLf & "            return (h < 10 ? ""0"" : """") + h + "":"" + (m < 10 ? ""0"" : """") + m;" &
                vbCrLf & "        }" &
                vbCrLf &
                vbCrLf & "        function calcular() {" &
                vbCrLf & "            var j = document.getElementById(""frmJornadas"").contentWindow;" &
                vbCrLf & "            var pares = [[j.txtEnt1, j.txtSai1], [j.txtEnt2, j.txtSai2], [j.txtEnt3, j.txtSai3], [j.txtEnt4, j.txtSai4], [j.txtEnt5, j.txtSai5]];" &
                vbCrLf & "            var ini = minutos(j, j.txtNotIni), fim = minutos(j, j.txtNotFim);" &
                vbCrLf & "            var trabalhadas = 0, noturnas = 0;" &
                vbCrLf & "            for (var i = 0; i < pares.length; i++) {" &
                vbCrLf & "                var ent = minutos(j, pares[i][0]), sai = minutos(j, pares[i][1]);" &
                vbCrLf & "                if (ent === null || sai === null)" &
                vbCrLf & "                    continue;" &
                vbCrLf & "                if (sai < ent)" &
                vbCrLf & "                    sai += 1440;" &
                vbCrLf & "                trabalhadas += sai - ent;" &
                vbCrLf & "                for (var t = ent; t < sai; t++) {" &
                vbCrLf & "                    var hora = t % 1440;" &
                vbCrLf & "                    if (ini <= fim ? (hora >= ini && hora < fim) : (hora >= ini || hora < fim))" &
                vbCrLf & "                        noturnas++;" &
                vbCrLf & "                }" &
                vbCrLf & "            }" &
                vbCrLf & "            document.getElementById(""tdTrabalhadas"").innerHTML = formatar(trabalhadas);" &
                vbCrLf & "            document.getElementById(""tdNoturnas"").innerHTML = formatar(noturnas);" &
                vbCrLf & "        }" &
                vbCrLf & "    </script>" &
                vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Function __BuildControllblTitulo() As Label
            Dim ctrl As New Label()
            Me.lblTitulo = ctrl
            ctrl.TemplateControl = Me
            ctrl.ApplyStyleSheetSkin(Me)
            ctrl.ID = "lblTitulo"
            ctrl.Text = "Calculadora de Horas"
            ctrl.CssClass = "PaginasTitulo"
            Return ctrl
        End Function

        <DebuggerNonUserCode()>
        Private Sub __BuildControlContent2(ByVal __ctrl As Control)
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "    <div id=""divPagina"" style=""background-color:#FFFFFF; padding:10px 10px 0px 10px;"">" & vbCrLf & "        <div style=""height:60px; width:100%;"">" & vbCrLf & "            <div style=""height:40px;"">" & vbCrLf & "                "))
            parser.AddParsedSubObject(Me.__BuildControllblTitulo())
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & "            </div>" &
                vbCrLf & "        </div>" &
                vbCrLf &
                vbCrLf & "        <iframe id=""frmJornadas"" src=""pgCalculoJornadas.aspx"" frameborder=""0"" style=""width:300px; height:170px; border:0px;""></iframe>" &
                vbCrLf &
                vbCrLf & "        <div style=""width:100%; height:30px;"">" &
                vbCrLf & "            <div class=""PaginasPanelBotaoBorda"" style=""width:75px;"">" &
                vbCrLf & "                <div class=""PaginasPanelBotao"">" &
                vbCrLf & "                    <a id=""lnkCalcular"" href=""javascript:calcular();"" class=""PaginasPanelBotaoTexto"">Calcular</a>" &
                vbCrLf & "                </div>" &
                vbCrLf & "            </div>" &
                vbCrLf & "        </div>" &
                vbCrLf &
                vbCrLf & "        <table id=""tblResultado"" class=""GridListagem"" border=""1"" cellpadding=""3"" style=""margin-bottom:10px;"">" &
                vbCrLf & "            <tr class=""GridCabecalho"">" &
                vbCrLf & "                <td>Horas trabalhadas</td>" &
                vbCrLf & "                <td>Horas noturnas</td>" &
                vbCrLf & "            </tr>" &
                vbCrLf & "            <tr class=""GridLinhaClara"">" &
                vbCrLf & "                <td id=""tdTrabalhadas"">00:00</td>" &
                vbCrLf & "                <td id=""tdNoturnas"">00:00</td>" &
                vbCrLf & "            </tr>" &
                vbCrLf & "        </table>" &
                vbCrLf & "    </div>" &
                vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_pgcalculadora_aspx)
            __ctrl.Title = ""
            __ctrl.MasterPageFile = "~/Paginas/MasterPage.master"
            __ctrl.EnableEventValidation = False
            __ctrl.Theme = "padrao"
            __ctrl.ViewStateEncryptionMode = ViewStateEncryptionMode.Never
            Me.InitializeCulture()
            Me.AddContentTemplate("head", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent1)))
            Me.AddContentTemplate("ContentPlaceHolder1", New CompiledTemplateBuilder(New BuildTemplateMethod(AddressOf Me.__BuildControlContent2)))
            Dim parser As IParserAccessor = __ctrl
            parser.AddParsedSubObject(New LiteralControl(vbCrLf & vbCrLf))
            parser.AddParsedSubObject(New LiteralControl(vbCrLf))
        End Sub

        <DebuggerNonUserCode()>
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.SetStringResourcePointer(__stringResource, 0)
            Me.__BuildControlTree(Me)
            Me.AddWrappedFileDependencies(__fileDependencies)
            Me.Request.ValidateInput()
        End Sub

        <DebuggerNonUserCode()>
        Public Overrides Function GetTypeHashCode() As Integer
            Return -1524980469
        End Function

        <DebuggerNonUserCode()>
        Public Overrides Sub ProcessRequest(ByVal context As HttpContext)
            MyBase.ProcessRequest(context)
        End Sub
    End Class
End Namespace
