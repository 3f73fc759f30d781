<%@ Page Title="" Language="VB" MasterPageFile="~/Paginas/MasterPage.master" AutoEventWireup="false" CodeFile="pgAlterarFiltro.aspx.vb" Inherits="Paginas_pgAlterarFiltro" Theme="padrao" EnableEventValidation="false" ViewStateEncryptionMode="Never" %>

<asp:Content ID="Content1" ContentPlaceHolderID="head" runat="Server">
</asp:Content>

<asp:Content ID="Content2" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
    <asp:UpdatePanel ID="updPagina" runat="server" ChildrenAsTriggers="false" UpdateMode="Conditional">
        <ContentTemplate>
            <div id="pagina" style="background-color:#FFFFFF; padding:10px 10px 0px 10px;">
                <div style="width:100%; height:70px;">
                    <asp:Label CssClass="PaginasTitulo" ID="lblTitulo" runat="server" Text="Filtro de Estrutura"></asp:Label>
                </div>

                <div id="resposta" style="width:100%; text-align:center; height:30px; vertical-align:middle;">
                    <asp:UpdatePanel ID="updResposta" runat="server">
                        <ContentTemplate>
                            <asp:Label CssClass="LabelResposta" ID="lblResposta" runat="server" ForeColor="Red"></asp:Label>
                        </ContentTemplate>
                    </asp:UpdatePanel>
                </div>
        
                <div style="width:100%;">
                    <div style="width:100%;" >
                        <asp:Label CssClass="PaginasLabel" ID="lblUsuario" runat="server" Text="Usuário" Width="87px"></asp:Label>
                        <asp:Label CssClass="PaginasLabel" ID="lblUsuarioLogado" runat="server" Text="Usuário" Width="200px" Font-Bold="true"></asp:Label>
                    </div>

                    <div style="width:100%;">
                        <asp:Label CssClass="PaginasLabel" ID="lblEstrutura" runat="server" Text="Estrutura" Width="80px"></asp:Label>
                        <asp:DropDownList CssClass="PaginasTextBox" ID="cboEstrutura" runat="server" Width="215px" AutoPostBack="true"></asp:DropDownList>
                    </div>

                    <div style="width:100%;">
                        <asp:Label CssClass="PaginasLabel" ID="lblSenha" runat="server" Text="Senha" Width="80px"></asp:Label>
                        <asp:TextBox CssClass="PaginasTextBox" ID="txtSenha" runat="server" Width="50px" TextMode="Password" AutoPostBack="true"></asp:TextBox>
                        <div style="width:300px; height:10px; float:left;"></div>
                        <div style="width:100px; height:10px; float:left;">
                            <asp:LinkButton ID="lnkFiltrar" runat="server" Text="Filtrar" Width="75px" 
                                CssClass="PaginasPanelBotaoTexto" OnClientClick="javascript:atualizou = true;"></asp:LinkButton>
                        </div>
                        <div style="width:285px; height:10px; float:left;"></div>
                        <div style="width:100px; height:10px; float:left;">
                            <asp:LinkButton OnClientClick="javascript:history.go(-1); return false;" ID="lnkVoltar" runat="server" Text="Voltar" Width="75px" CssClass="PaginasPanelBotaoTexto"></asp:LinkButton>
                        </div>
                    </div>
                </div>
            </div>
        </ContentTemplate>
        <Triggers>
            <asp:AsyncPostBackTrigger ControlID="lnkFiltrar" EventName="Command" />
        </Triggers>
    </asp:UpdatePanel>
</asp:Content>
