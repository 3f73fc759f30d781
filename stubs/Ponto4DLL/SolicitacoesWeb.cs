// Stands in for the class clsSOLICITACOES_WEB of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsSOLICITACOES_WEB names this class, so "New clsSOLICITACOES_WEB" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class SolicitacoesWeb : clsSOLICITACOES_WEB
    {
        public void InformaUsuario(short Id, bool web) { }
        public object RetornaCorBatidas(ref short xLINHA, ref object dtRELATORIO) { return default(object); }
        public void InformaEstrutura(string cod_estrutura) { }
        public short linhas() { return default(short); }
        public short colunas() { return default(short); }
        public string NomeColuna(short Index) { return ""; }
        public short RetornaColuna(string nome) { return default(short); }
        public int CorLinha(short linha) { return default(int); }
        public object TextoMatriz(short linha, object coluna) { return default(object); }
        public bool FimAceite() { return false; }
        public void InformaMotivo(string m) { }
        public void InformaEquipamento(int e) { }
        public void CarregaDados(DateTime DataIni, DateTime dataFim, short empresaId, short DepartamentoID, short FuncaoID, short Filtro1ID, short Filtro2ID, TipoSolicitacao tipo, short Registros) { }
        public void LimpaVariaveis() { }
        public string MensagemErroAceite() { return ""; }
        public void AdicionaSolicitacaoParaAceitar(int Id) { }
        public bool Aceitar() { return false; }
        public void Descartar(int Id) { }
        public void MarcaVisto(int Id, bool Visto) { }
        public event __clsSOLICITACOES_WEB_SolicitaEquipamentoEventHandler SolicitaEquipamento;
        public event __clsSOLICITACOES_WEB_SolicitaMotivoDescarteEventHandler SolicitaMotivoDescarte;
        public event __clsSOLICITACOES_WEB_SolicitaMotivoInclusaoEventHandler SolicitaMotivoInclusao;
    }
}
