<%@ Page Language="VB" MasterPageFile="~/Paginas/MasterPage.master" AutoEventWireup="false" CodeFile="~/Paginas/pgSolicitacoesWeb.aspx.vb" Inherits="Paginas_pgSolicitacoesWeb" title="" EnableViewState="true" EnableEventValidation="false" AspCompat="true" %>

<asp:Content ID="Content1" ContentPlaceHolderID="head" Runat="Server">
</asp:Content>
<asp:Content ID="Content2" ContentPlaceHolderID="ContentPlaceHolder1" Runat="Server">
    <div id="pagina" style="background-color:#FFFFFF; padding:10px 10px 0px 10px;">
        <div id="titulo" style="height:40px; margin:0px auto 0px 0px; overflow:hidden; width:100%;">
            <asp:Label ID="lblTitulo" runat="server" CssClass="PaginasTitulo" Text="Aceitar Solicitações"></asp:Label>
        </div>
        
        <asp:UpdatePanel ID="updResposta" runat="server">
            <ContentTemplate>
                <div id="resposta" style="height:30px; text-align:center; vertical-align:middle;">
                    <asp:Label ID="lblResposta" runat="server" CssClass="LabelResposta" Text="" ForeColor="Red"></asp:Label>
                </div>
            </ContentTemplate>
            <Triggers>
                <asp:AsyncPostBackTrigger ControlID="lnkAceitar" EventName="Click" />
                <asp:AsyncPostBackTrigger ControlID="lnkDescartar" EventName="Click" />
            </Triggers>
        </asp:UpdatePanel>

        <div style="width:100%; height:25px;">
            <div class="PaginasPanelBotaoBorda" style="width:75px; float:right;">
                <div class="PaginasPanelBotao">
                    <asp:LinkButton ID="lnkFiltros" runat="server" Width="75px" CssClass="PaginasPanelBotaoTexto" Text="Filtros"></asp:LinkButton>
                </div>
            </div>
            
            <div class="PaginasPanelBotaoBorda" style="width:75px; float:right; margin-right:5px;">
                <div class="PaginasPanelBotao">
                    <asp:LinkButton ID="lnkAtualizar" runat="server" Width="75px" CssClass="PaginasPanelBotaoTexto" Text="Atualizar"></asp:LinkButton>
                </div>
            </div>
            
            <div class="PaginasPanelBotaoBorda" style="width:75px; float:right; margin-right:5px;">
                <div class="PaginasPanelBotao">
                    <asp:LinkButton ID="lnkImprimir" runat="server" Width="75px" CssClass="PaginasPanelBotaoTexto" Text="Imprimir"></asp:LinkButton>
                </div>
            </div>
        </div>
        
        <div id="grade" style="position:relative; width:100%; overflow:auto; height:353px;">
            <asp:UpdatePanel ID="updGrade" runat="server" UpdateMode="Conditional">
                <ContentTemplate>
                    <asp:GridView ID="grvGrade" runat="server" AutoGenerateColumns="false" 
                        AllowPaging="true" UseAccessibleHeader="false" CssClass="GridListagem" 
                        CellSpacing="1" GridLines="None" PageSize="13">
                        <SelectedRowStyle CssClass="GridLinhaSelecionada" />
                        <HeaderStyle CssClass="GridCabecalho" />
                        <RowStyle CssClass="GridLinhaClara" />
                        <AlternatingRowStyle CssClass="GridLinhaEscura" />
                        <Columns>
                            <asp:TemplateField ItemStyle-Height="18px" ItemStyle-Width="25px" ItemStyle-HorizontalAlign="Center">
                                <ItemTemplate>
                                    <asp:CheckBox ID="chkMarcado" runat="server" CssClass="PaginasLabel" />
                                    <asp:HiddenField ID="hidID" runat="server" Value='<%# Convert.ToString(Eval("id")) %>' />
                                    <asp:HiddenField ID="hidTipo" runat="server" Value='<%# Convert.ToString(Eval("tipo")) %>' />
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Nome" ItemStyle-Width="250px">
                                <ItemTemplate>
                                    <asp:Label ID="lblNome" runat="server" Text='<%# HttpUtility.HtmlEncode(Convert.ToString(Eval("nome"))) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Visto" ItemStyle-HorizontalAlign="Center" ItemStyle-Height="18px" ItemStyle-Width="25px">
                                <ItemTemplate>
                                    <asp:CheckBox ID="chkVisto" runat="server" CssClass="PaginasLabel" Checked='<%# Eval("visto") %>' />
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Data" ItemStyle-Width="80px">
                                <ItemTemplate>
                                    <asp:Label ID="lblData" runat="server" Text='<%# Convert.ToString(CType(Eval("data"),DateTime).ToString("dd/MM/yy")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>

                            <asp:TemplateField HeaderText="Período Encerrado" ItemStyle-Width="110px">
                                <ItemTemplate>
                                    <asp:Label ID="lblDataFechamentoWebString" runat="server" Text='<%# Convert.ToString(Eval("web_data_fechamento_string")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Entrada 1" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblEntrada1" runat="server" Text='<%# Convert.ToString(Eval("entrada1")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Saída 1" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblSaida1" runat="server" Text='<%# Convert.ToString(Eval("saida1")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Entrada 2" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblEntrada2" runat="server" Text='<%# Convert.ToString(Eval("entrada2")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Saída 2" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblSaida2" runat="server" Text='<%# Convert.ToString(Eval("saida2")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Entrada 3" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblEntrada3" runat="server" Text='<%# Convert.ToString(Eval("entrada3")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Saída 3" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblSaida3" runat="server" Text='<%# Convert.ToString(Eval("saida3")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Entrada 4" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblEntrada4" runat="server" Text='<%# Convert.ToString(Eval("entrada4")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Saída 4" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblSaida4" runat="server" Text='<%# Convert.ToString(Eval("saida4")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Entrada 5" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblEntrada5" runat="server" Text='<%# Convert.ToString(Eval("entrada5")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Saída 5" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblSaida5" runat="server" Text='<%# Convert.ToString(Eval("saida5")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Ajuste" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblAjuste" runat="server" Text='<%# Convert.ToString(Eval("ajuste")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Abono 2" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblAbono2" runat="server" Text='<%# Convert.ToString(Eval("abono2")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Abono 3" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblAbono3" runat="server" Text='<%# Convert.ToString(Eval("abono3")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                            
                            <asp:TemplateField HeaderText="Abono 4" ItemStyle-Width="70px">
                                <ItemTemplate>
                                    <asp:Label ID="lblAbono4" runat="server" Text='<%# Convert.ToString(Eval("abono4")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>

                            <asp:TemplateField HeaderText="Observação" ItemStyle-Width="250px">
                                <ItemTemplate>
                                    <asp:Label ID="lblObs" runat="server" Text='<%# HttpUtility.HtmlEncode(Convert.ToString(Eval("obs_tela"))) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>

                            <asp:TemplateField HeaderText="Solicitação" ItemStyle-Width="80px">
                                <ItemTemplate>
                                    <asp:Label ID="lblSolicitacao" runat="server" Text='<%# Convert.ToString(CType(Eval("data_solicitacao"),DateTime).ToString("dd/MM/yy")) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>

                            <asp:TemplateField HeaderText="Solicitante" ItemStyle-Width="250px">
                                <ItemTemplate>
                                    <asp:Label ID="lblSolicitante" runat="server" Text='<%# HttpUtility.HtmlEncode(Convert.ToString(Eval("solicitante"))) %>' CssClass="PaginasLabel"></asp:Label>
                                </ItemTemplate>
                            </asp:TemplateField>
                        </Columns>
                    </asp:GridView>
                </ContentTemplate>
                <Triggers>
                    <asp:AsyncPostBackTrigger ControlID="lnkAtualizar" EventName="Click" />
                    <asp:AsyncPostBackTrigger ControlID="btnMarcar" EventName="Click" />
                    <asp:AsyncPostBackTrigger ControlID="btnDesmarcar" EventName="Click" />
                    <asp:AsyncPostBackTrigger ControlID="lnkDescartar" EventName="Click" />
                    <asp:AsyncPostBackTrigger ControlID="lnkAceitar" EventName="Click" />
                    <asp:AsyncPostBackTrigger ControlID="lnkFiltrosFechar" EventName="Click" />
                    <asp:AsyncPostBackTrigger ControlID="lnkImprimir" EventName="Click" />
                </Triggers>
            </asp:UpdatePanel>
        </div>
        
        <div style="width:100%; margin-top:15px; height:35px;">
            <div style="height:20px; width:20px; float:left;">
                <asp:ImageButton ID="btnMarcar" runat="server" ImageUrl="~/Imagens/marcar.gif" ToolTip="Marcar Todas" />
            </div>
            
            <div style="height:20px; width:20px; float:left; margin-left:5px;">
                <asp:ImageButton ID="btnDesmarcar" runat="server" ImageUrl="~/Imagens/desmarcar.gif" ToolTip="Desmarcar Todas" />
            </div>
            
            <div class="PaginasPanelBotaoBorda" style="width:75px; float:right;">
                <div class="PaginasPanelBotao">
                    <asp:LinkButton ID="lnkDescartar" runat="server" Width="75px" CssClass="PaginasPanelBotaoTexto" Text="Descartar" OnClientClick="return confirm('Deseja descartar as solicitações selecionadas?');"></asp:LinkButton>
                </div>
            </div>
            
            <div class="PaginasPanelBotaoBorda" style="width:75px; float:right; margin-right:5px;">
                <div class="PaginasPanelBotao">
                    <asp:LinkButton ID="lnkAceitar" runat="server" Width="75px" CssClass="PaginasPanelBotaoTexto" Text="Aceitar"></asp:LinkButton>
                </div>
            </div>
        </div>
        
        <asp:UpdatePanel ID="updFiltros" runat="server" UpdateMode="Conditional">
            <ContentTemplate>
                <div id="divFiltros" runat="server" class="PaginasPanel" style="position:relative; margin:-400px auto; height:260px; width:370px; padding:10px 10px 10px 10px; display:none;">
                    <div style="height:25px;">
                        <asp:Label ID="lblFiltros" runat="server" CssClass="PaginasLabel" Text="Filtros" Font-Size="10pt" Font-Bold="true"></asp:Label>
                    </div>
                    
                    <div style="height:25px;">
                        <asp:Label ID="lblData" runat="server" CssClass="PaginasLabelBaixo" Width="100px" Text="Data"></asp:Label>
                        
                        <asp:TextBox ID="txtDataIni" runat="server" CssClass="PaginasTextBox" Width="75px" AutoPostBack="true"></asp:TextBox>
                        <ajaxToolkit:MaskedEditExtender ID="mskDataIni" runat="server" TargetControlID="txtDataIni" 
                            Mask="99/99/9999" MaskType="Date" ClearMaskOnLostFocus="false">
                        </ajaxToolkit:MaskedEditExtender>
                        <asp:ImageButton ID="btnDataIni" runat="server" ImageUrl="~/Imagens/btCAL.gif" ImageAlign="AbsBottom" />
                        
                        <asp:Label ID="lblAte" runat="server" CssClass="PaginasLabelBaixo" Width="20px" Text="até"></asp:Label>
                        
                        <asp:TextBox ID="txtDataFim" runat="server" CssClass="PaginasTextBox" Width="75px" AutoPostBack="true"></asp:TextBox>
                        <ajaxToolkit:MaskedEditExtender ID="mskDataFim" runat="server" TargetControlID="txtDataFim" 
                            Mask="99/99/9999" MaskType="Date" ClearMaskOnLostFocus="false">
                        </ajaxToolkit:MaskedEditExtender>
                        <asp:ImageButton ID="btnDataFim" runat="server" ImageUrl="~/Imagens/btCAL.gif" ImageAlign="AbsBottom" />
                    </div>
                    
                    <div style="height:25px;">
                        <asp:Label ID="lblEmpresa" runat="server" CssClass="PaginasLabelBaixo" Width="100px" Text="Empresa"></asp:Label>
                        <asp:DropDownList ID="cboEmpresa" runat="server" CssClass="PaginasTextBox" Width="218px"></asp:DropDownList>
                    </div>
                    
                    <div style="height:25px;">
                        <asp:Label ID="lblDepartamento" runat="server" CssClass="PaginasLabelBaixo" Width="100px" Text="Departamento"></asp:Label>
                        <asp:DropDownList ID="cboDepartamento" runat="server" CssClass="PaginasTextBox" Width="218px"></asp:DropDownList>
                    </div>
                    
                    <div style="height:25px;">
                        <asp:Label ID="lblFuncao" runat="server" CssClass="PaginasLabelBaixo" Width="100px" Text="Função"></asp:Label>
                        <asp:DropDownList ID="cboFuncao" runat="server" CssClass="PaginasTextBox" Width="218px"></asp:DropDownList>
                    </div>
                    
                    <div style="height:25px;">
                        <asp:Label ID="lblTipo" runat="server" CssClass="PaginasLabelBaixo" Width="100px" Text="Tipo"></asp:Label>
                        <asp:DropDownList ID="cboTipo" runat="server" CssClass="PaginasTextBox" Width="218px"></asp:DropDownList>
                    </div>
                    
                    <div style="height:25px;">
                        <asp:Label ID="lblRegistros1" runat="server" CssClass="PaginasLabelBaixo" Width="100px" Text="Mostrar últimos"></asp:Label>
                        <asp:TextBox ID="txtRegistros" runat="server" CssClass="PaginasTextBox" MaxLength="4" Width="75px" Text="50"></asp:TextBox>
                        <asp:Label ID="lblRegistros2" runat="server" CssClass="PaginasLabelBaixo" Width="100px" Text="registros"></asp:Label>
                    </div>

                    <div style="height:25px;">
                        <asp:Label ID="lblFiltro1" runat="server" CssClass="PaginasLabelBaixo" Width="100px" Text="Filtro1"></asp:Label>
                        <asp:DropDownList ID="cboFiltro1" runat="server" CssClass="PaginasTextBox" Width="218px"></asp:DropDownList>
                    </div>
                    
                    <div style="height:25px;">
                        <asp:Label ID="lblFiltro2" runat="server" CssClass="PaginasLabelBaixo" Width="100px" Text="Filtro2"></asp:Label>
                        <asp:DropDownList ID="cboFiltro2" runat="server" CssClass="PaginasTextBox" Width="218px"></asp:DropDownList>
                    </div>
                    
                    <div class="PaginasPanelBotaoBorda" style="width:75px; margin-top:10px; margin-left:252px;">
                        <div class="PaginasPanelBotao">
                            <asp:LinkButton ID="lnkFiltrosFechar" runat="server" Width="75px" CssClass="PaginasPanelBotaoTexto" Text="Fechar"></asp:LinkButton>
                        </div>
                    </div>
                    
                    <div id="divCalendario" runat="server" 
                        style="top:35px; height:175px; width:192px; background-color:#FFFFFF; position:absolute; text-align:right; z-index:5; display:none;">
                        <asp:Calendar ID="calendario" runat="server"></asp:Calendar>
                        <asp:LinkButton ID="lnkCalendarioFechar" runat="server" Text="Fechar" CssClass="GridHyperlink"></asp:LinkButton>
                        <asp:HiddenField ID="hidTipoData" runat="server" />
                    </div>
                </div>
            </ContentTemplate>
            <Triggers>
                <asp:AsyncPostBackTrigger ControlID="lnkFiltros" EventName="Click" />
            </Triggers>
        </asp:UpdatePanel>
    </div>
</asp:Content>
