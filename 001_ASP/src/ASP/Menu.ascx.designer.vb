Option Strict Off
Option Explicit On

Imports System.Web.UI

Namespace ASP

    <System.Runtime.CompilerServices.CompilerGlobalScope()> _
    Public Class paginas_menu_ascx
        Inherits Global.Paginas_Menu

        Private Shared __initialized As Boolean

        <System.Diagnostics.DebuggerNonUserCode()> _
        Public Sub New()
            MyBase.New()
            Me.AppRelativeVirtualPath = "~/Paginas/Menu.ascx"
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
        Private Sub __BuildControlTree(ByVal __ctrl As paginas_menu_ascx)
            __ctrl.SetRenderMethodDelegate(New RenderMethod(AddressOf Me.__Render__control1))
        End Sub

        ' The markup's inline <% If %> blocks, written in document order.
        Private Sub __Render__control1(ByVal __w As HtmlTextWriter, ByVal parameterContainer As Control)
            __w.Write(vbCrLf & "    <ul class=""nav nav-tabs"" data-tabs=""tabs"">" & vbCrLf & "        <li>" & vbCrLf & "            <a href=""pgPrincipal.aspx"">Página Inicial</a>" & vbCrLf & "        </li>" & vbCrLf & vbCrLf & "		<li>" & vbCrLf & "			Bases" & vbCrLf & "			<ul>" & vbCrLf & "        ")
            If TestaMenu(0) Then
                __w.Write(vbCrLf & "				<li> <a href=""pgFuncionario.aspx"">Funcionários</a> </li>" & vbCrLf & "				<li> <a href=""pgRegistros.aspx"">Jornada de Trabalho</a> </li>" & vbCrLf & "				<li> <a href=""pgAlternancia.aspx"">Alternâncias</a> </li>" & vbCrLf & "				<li> <a href=""pgFolgas.aspx"">Folgas Fixas</a> </li>" & vbCrLf & "				<li> <a href=""pgTiposAfastamentos.aspx"">Tipos de Afastamentos deduzidos da Folha de Pagamento</a> </li>" & vbCrLf & "        ")
            End If
            __w.Write(vbCrLf & "        </ul>" & vbCrLf & "    </li>" & vbCrLf & vbCrLf & "    ")
            If TestaMenu(1) Or TestaMenu(2) Then
                __w.Write(vbCrLf & "    <li>" & vbCrLf & "        Movimentações" & vbCrLf & "        <ul>" & vbCrLf & "            ")
                If TestaMenu(1) Then
                    __w.Write(vbCrLf & "                <li>" & vbCrLf & "                    <a href=""pgSolicitacoesWeb.aspx"">Aceitar Solicitações</a>" & vbCrLf & "                </li>" & vbCrLf & "            ")
                End If
                __w.Write(vbCrLf & vbCrLf & "            <li>" & vbCrLf & "                <a href=""pgSolicitacoesFuncionario.aspx"">Minhas Solicitações</a>" & vbCrLf & "            </li>" & vbCrLf & vbCrLf & "            ")
                If TestaMenu(2) Or "True".Equals(Session("UsuarioEhGerente")) Then
                    __w.Write(vbCrLf & "                <li>" & vbCrLf & "                    <a href=""pgPeriodoEncerrado.aspx"">Período Encerrado</a>" & vbCrLf & "                </li>" & vbCrLf & "            ")
                End If
                __w.Write(vbCrLf & "        </ul>" & vbCrLf & "    </li>" & vbCrLf & "    ")
            End If
            __w.Write(vbCrLf & "    </ul>" & vbCrLf)
        End Sub

        <System.Diagnostics.DebuggerNonUserCode()> _
        Protected Overrides Sub FrameworkInitialize()
            MyBase.FrameworkInitialize()
            Me.__BuildControlTree(Me)
        End Sub
    End Class
End Namespace
