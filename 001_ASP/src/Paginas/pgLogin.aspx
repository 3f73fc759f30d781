<%@ Page Language="VB" AutoEventWireup="false" Inherits="Paginas_pgLogin" Theme="padrao" EnableEventValidation="false" ViewStateEncryptionMode="Never" %>
<!DOCTYPE html PUBLIC "-//W3C//DTD XHTML 1.0 Transitional//EN" "http://www.w3.org/TR/xhtml1/DTD/xhtml1-transitional.dtd">

<html xmlns="http://www.w3.org/1999/xhtml">

<head runat="server">
    <title>Ponto Galnelia 4 - Login</title>
    <link href="../App_Themes/Padrao/Padrao.css" rel="Stylesheet" type="text/css" />
</head>

<body>
    <form id="form1" runat="server">
        <asp:ScriptManager ID="ScriptManager1" runat="server" />
        <div id="fundo" runat="server" style="width:100%; min-height:500px; background-color:#EFEFEF; padding-top:80px;">
            <div style="width:420px; margin:0px auto; background-color:#FFFFFF; padding:20px;">
                <asp:Label ID="lblTitulo1" runat="server" CssClass="PaginasTitulo" Text="Ponto Galnelia 4"></asp:Label><br />
                <asp:Label ID="lblTitulo2" runat="server" CssClass="PaginasSubtituloPanel" Text="Módulo Web"></asp:Label><br />
                <asp:Label ID="lblSlogan" runat="server" CssClass="PaginasLabel" Text="Controle de ponto"></asp:Label>
                <div id="separador" runat="server" style="height:10px; border-bottom:1px solid #ACA899; margin-bottom:10px;"></div>
                <asp:UpdatePanel ID="updPanel" runat="server">
                    <ContentTemplate>
                        <asp:Label ID="lblUsuario" runat="server" CssClass="PaginasLabel" Text="Usuário" Width="80px"></asp:Label>
                        <asp:TextBox ID="txtUsuario" runat="server" CssClass="PaginasTextBox" Width="120px"></asp:TextBox>
                        <asp:DropDownList ID="cboModoLogin" runat="server" CssClass="PaginasTextBox" Width="130px">
                            <asp:ListItem>Nº Folha</asp:ListItem>
                            <asp:ListItem>Nº Identificador</asp:ListItem>
                        </asp:DropDownList><br />
                        <asp:Label ID="lblSenha" runat="server" CssClass="PaginasLabel" Text="Senha" Width="80px"></asp:Label>
                        <asp:TextBox ID="txtSenha" runat="server" CssClass="PaginasTextBox" Width="120px" TextMode="Password"></asp:TextBox><br />
                        <asp:LinkButton ID="lnkLogin" runat="server" CssClass="PaginasPanelBotaoTexto" Text="Entrar"></asp:LinkButton><br />
                        <asp:Label ID="lblResposta" runat="server" CssClass="LabelResposta" ForeColor="Red"></asp:Label>
                    </ContentTemplate>
                </asp:UpdatePanel>
            </div>
        </div>
    </form>
</body>
</html>
