<%@ Page Title="" Theme="padrao" Language="VB" MasterPageFile="~/Paginas/MasterPage.master" AutoEventWireup="false" EnableEventValidation="false" Inherits="Paginas_pgSenha" CodeFile="pgSenha.aspx.vb"%>
<asp:Content ID="Content1" ContentPlaceHolderID="head" runat="Server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="ContentPlaceHolder1" runat="Server">
    <asp:UpdatePanel ID="updPagina" runat="server" UpdateMode="Conditional" 
        ChildrenAsTriggers="False">
        <ContentTemplate>
            <div id="pagina" style="background-color:#FFFFFF; padding:10px 10px 0px 10px;">
                <div id="titulo" style="height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;">
                    <asp:Label ID="lblTitulo" runat="server" Text="Alterar Senha" 
                        CssClass="PaginasTitulo"></asp:Label>
                </div>
        
                <div id="resposta" style="width:100%; text-align:center; height:30px; vertical-align:middle;">
                    <asp:UpdatePanel ID="updResposta" runat="server">
                        <ContentTemplate>
                            <asp:Label ID="lblResposta" runat="server" CssClass="LabelResposta" 
                                ForeColor="Red"></asp:Label>
                        </ContentTemplate>
                    </asp:UpdatePanel>
                </div>
        
                <div id="corpo" style="width:100%;">
                    <div id="senha_antiga" style="width:100%;">
                        <asp:Label ID="lblSenhaAntiga" runat="server" Text="Senha Antiga" 
                            CssClass="PaginasLabel" Width="110px"></asp:Label>
                        <asp:TextBox ID="txtSenhaAntiga" runat="server" CssClass="PaginasTextBox" 
                            Width="200px" MaxLength="50" TextMode="Password"></asp:TextBox>
                    </div>
            
                    <div id="senha_nova" style="width:100%;">
                        <asp:Label ID="lblNovaSenha" runat="server" Text="Nova Senha" 
                            CssClass="PaginasLabel" Width="110px"></asp:Label>
                        <asp:TextBox ID="txtNovaSenha" runat="server" CssClass="PaginasTextBox" 
                            Width="200px" MaxLength="50" TextMode="Password"></asp:TextBox>
                    </div>
            
                    <div id="confirmar_senha" style="width:100%;">
                        <asp:Label ID="lblConfirmarSenha" runat="server" Text="Confirmar Senha" 
                            CssClass="PaginasLabel" Width="110px"></asp:Label>
                        <asp:TextBox ID="txtConfirmarSenha" runat="server" CssClass="PaginasTextBox" 
                            Width="200px" MaxLength="50" TextMode="Password"></asp:TextBox>
                    </div>
            
                    <asp:LinkButton ID="lnkSalvar" runat="server" Width="75px" 
                        CssClass="PaginasPanelBotaoTexto">Salvar</asp:LinkButton>
                    <asp:LinkButton ID="lnkVoltar" runat="server" Width="75px" 
                        CssClass="PaginasPanelBotaoTexto" OnClientClick="javascript:history.go(-1); return false;">Voltar</asp:LinkButton>
                </div>
            </div>
        </ContentTemplate>
        <Triggers>
            <asp:AsyncPostBackTrigger ControlID="lnkSalvar" EventName="Click" />
        </Triggers>
    </asp:UpdatePanel>
</asp:Content>
