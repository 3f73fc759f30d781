<%@ control Language="VB" AutoEventWireup="false" Inherits="Paginas_Menu" %>

    <ul class="nav nav-tabs" data-tabs="tabs">
        <li>
            <a href="pgPrincipal.aspx">Página Inicial</a>
        </li>

		<li>
			Bases
			<ul>
        <% If TestaMenu(0) Then%>
				<li> <a href="pgFuncionario.aspx">Funcionários</a> </li>
				<li> <a href="pgRegistros.aspx">Jornada de Trabalho</a> </li>
				<li> <a href="pgAlternancia.aspx">Alternâncias</a> </li>
				<li> <a href="pgFolgas.aspx">Folgas Fixas</a> </li>
				<li> <a href="pgTiposAfastamentos.aspx">Tipos de Afastamentos deduzidos da Folha de Pagamento</a> </li>
        <% End If%>
        </ul>
    </li>

    <% If TestaMenu(1) Or TestaMenu(2) Then%>
    <li>
        Movimentações
        <ul>
            <% If TestaMenu(1) Then%>
                <li>
                    <a href="pgSolicitacoesWeb.aspx">Aceitar Solicitações</a>
                </li>
            <% End If%>

            <li>
                <a href="pgSolicitacoesFuncionario.aspx">Minhas Solicitações</a>
            </li>

            <% If TestaMenu(2) Or Session("UsuarioEhGerente").Equals("True") Then%>
                <li>
                    <a href="pgPeriodoEncerrado.aspx">Período Encerrado</a>
                </li>
            <% End If%>
        </ul>
    </li>
    <% End If%>
    </ul>
