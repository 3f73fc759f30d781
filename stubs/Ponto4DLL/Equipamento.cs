// Stands in for the class clsEQUIPAMENTO of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsEQUIPAMENTO names this class, so "New clsEQUIPAMENTO" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class Equipamento : clsEQUIPAMENTO
    {
        /// <summary>
        /// The DLL's own methods give answers and carry out actions that depend on the equipment.
        /// In this stub every query returns a fixed false, empty string or default value, and every
        /// action has an empty body that ignores its arguments. Only InformaModelo keeps what it is
        /// given, in Modelo, and callers here always get the negative answer.
        /// </summary>
        public bool EhModelo(ref short xIDColetor) { return false; }
        public bool TemRejeitados() { return false; }
        public void CancelaImportarColetaOFF() { }
        public string get_Comunicacao(short Index) { return ""; }
        public bool Configura() { return false; }
        public bool ExisteCatraca() { return false; }
        public bool ComunicaOnline() { return false; }
        public bool InstalaDriver() { return false; }
        public bool FazManutencaoDigitais() { return false; }
        public bool CadastraDigitais() { return false; }
        public bool AgendaComunicacao() { return false; }
        public bool CadastraHorarioLiberacao() { return false; }
        public bool CadastraDistribuicaoHorarios() { return false; }
        public bool CadastraMensagemEspecifica() { return false; }
        public bool EnviaMensagemEspecifica() { return false; }
        public bool CadastraMensagemColetiva() { return false; }
        public bool CadastraFuncoes() { return false; }
        public bool Usa2ListasSirene() { return false; }
        public bool IndicaUsaDigitais() { return false; }
        public bool EnviaFuncoes() { return false; }
        public bool EnviaDados() { return false; }
        public string TextoEnviar() { return ""; }
        public string TextoEnvioFuncionarios() { return ""; }
        public string TextoIP() { return ""; }
        public string TextoAviso() { return ""; }
        public bool MostraMaster() { return false; }
        public bool MostraNaoUsarDigitais() { return false; }
        public bool MostraRevista() { return false; }
        public bool MostraHabilitarTeclado() { return false; }
        public bool MostraCadastroSenha(ref short TamanhoSenha) { return false; }
        public bool MostraCadastroPerifericosPessoa() { return false; }
        public bool TemBarrasEspecial() { return false; }
        public bool TemVerificacaoStatusBobina() { return false; }
        public void InformaModelo(short CodModelo) { Modelo = CodModelo; }
        public void InformaVersao(short versao) { }
        public void InformaComunicacao(short Comunicacao) { }
        public void CriaArquivoEquipSai(ref string xDIRETORIO) { }
        public TipoAcaoConfigurar Configurar() { return default(TipoAcaoConfigurar); }
        public void InstalarDriver() { }
        public void Receber(string Param) { }
        public TipoAcaoEnviar enviar(string Param, bool EnviarDataHora) { return default(TipoAcaoEnviar); }
        public void EnviarDataHora() { }
        public void EnviarFuncionarios() { }
        public void EnviarHorarios() { }
        public void EnviarSirenes() { }
        public void EnviarMensagens() { }
        public void EnviarFuncoes() { }
        public void FazerManutencaoDigitais() { }
        public void CadastrarDigitais(TipoCadastroDigital tipo, short xID) { }
        public void IniciarComunicacaoAgendada(bool DataHora, bool lista, bool horarios, bool Acionamentos, bool Coletar) { }
        public object DescobreDigitosTopdata() { return default(object); }
        public string SenhaKurumim() { return ""; }
        public string RetornaCaminhoKernel() { return ""; }
        public string RetornaVersaoKernel(string caminho) { return ""; }
        public void MostraRejeitados() { }
        public bool PermiteLetrasNIdentificador(ref short IDModelo) { return false; }
        public string RetornaDadosEnderecoEtiqueta(ref int IDEmp) { return ""; }
        public bool EhRep(short CodigoModelo) { return false; }
        public void AbreListaFuncionariosEnvioRep(short EquipamentoID) { }
        public bool RetornaDadosListaFuncionariosEnvioRep(ref short Id, ref object nIdentificador, ref object NPis, ref string nome, ref object DataUltimoEnvio, ref TSituacaoRep Situacao, ref bool NaoDigital, ref bool master, ref object n_provisorio, ref object provisorio_data_ini, ref object provisorio_data_fim) { return false; }
        public void FechaListaFuncionariosEnvioRep() { }
        public bool TestaSituacaoFuncionario(object pis, object DataAlteracaoPortaria, short EquipamentoID, ref TSituacaoRep Situacao, ref object DataUltimoEnvio) { return false; }
        public string RetornaEmpresasRelacionadas(short EquipamentoID) { return ""; }
        public void LimpaListaPreparadaEnvioRep() { }
        public TRetAdicionaFuncionarioEnvioRep PreparaFuncionarioEnvioRep(short funcionarioId, object nIdentificador, object NPis, string nome, TSituacaoRep Situacao, bool NaoDigital, bool master, object NProvisorio, object nProvisorioDataIni, object nProvisorioDataFim) { return default(TRetAdicionaFuncionarioEnvioRep); }
        public void InformaEnvioFuncionariosRepOK() { }
        public bool MostraListaEnvioComSituacao(short CodigoDoModelo) { return false; }
        public object VerificaStatusBobina() { return default(object); }
        public void InformaDadosTabelaTemporaria(DateTime Data, string hora, string n_identificador, short equipamento_id, bool saida, short Funcao, string NSR, short tipo_campo, short fechamento) { }
        public string RetornaMarcaModelo(ref short Numero) { return ""; }
        public bool TemEquipsForaPortaria() { return false; }
        public bool EhEquipamentoOnline() { return false; }
        public bool NaoExibirMensagem { get; set; }
        public short Id { get; set; }
        public string Numero { get; set; }
        public short PortaCOM { get; set; }
        public string IP { get; set; }
        public string CaminhoIPDinamico { get; set; }
        public short Modelo { get; private set; }
        public bool SalvarBatidasTabelaTemporaria { get; set; }
        public bool ManterSincronizado { get; private set; }
        public bool ReportarEventosOnline { get; private set; }
    }
}
