// Stands in for the class clsP4_PRINCIPAL of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsP4_PRINCIPAL names this class, so "New clsP4_PRINCIPAL" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class P4Principal : clsP4_PRINCIPAL
    {
        // The folder of psec.dat that the other classes of the DLL work on.
        internal static string Caminho;

        public bool Inicializar(ref bool UsaComunicacaoOnline) { Caminho = CaminhoAplicacao; return true; }
        public void Finalizar() { }
        public string ImportaBatidasIntegracao() { return ""; }
        public string ReconectarBancoDeDados() { return ""; }
        public bool ConsultaAcessoFuncionario(string nIdentificador, bool saida, bool AcessoMaster, int IDEquipamento, byte Funcao, bool UsouTeclado, ref string MsgDisplay, DateTime DataHora) { return false; }
        public string DLLExecutaBackup(ref string caminho, ref DateTime PeriodoINI, ref DateTime PeriodoFim) { return ""; }
        public string CaminhoAplicacao { get; set; }
    }
}
