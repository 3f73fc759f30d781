// Stands in for the class clsP4_PRINCIPAL of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsP4_PRINCIPAL names this class, so "New clsP4_PRINCIPAL" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class P4Principal : clsP4_PRINCIPAL
    {
        // The folder of psec.dat that the other classes of the DLL work on.
        internal static string Caminho;

        // True when psec.dat of the folder answers.
        public bool Inicializar(ref bool UsaComunicacaoOnline)
        {
            Caminho = CaminhoAplicacao;
            try { new Banco().Consulta("select count(*) from configs"); return true; }
            catch (Exception) { return false; }
        }
        public void Finalizar() { }
        // Imports the punches kept in batidas_temporarias; "" when done, else the error.
        public string ImportaBatidasIntegracao()
        {
            try
            {
                RegsOffline regs = new RegsOffline();
                bool online = false;
                regs.LerArquivoBatidasTemporarias();
                regs.ImportaBatidas(ref online);
                if (regs.TotalRejeitados() > 0) regs.SalvarRejeitados(true, "", null);
                return "";
            }
            catch (Exception ex) { return ex.Message; }
        }
        // "" when psec.dat answers again, else the error.
        public string ReconectarBancoDeDados()
        {
            try { new Banco().Consulta("select count(*) from configs"); return ""; }
            catch (Exception ex) { return ex.Message; }
        }
        // Allowed for a known employee (funcionarios.n_identificador) who is not hidden (invisivel); the display
        // message is two lines of 16 characters, the second one the reason of a denial.
        public bool ConsultaAcessoFuncionario(string nIdentificador, bool saida, bool AcessoMaster, int IDEquipamento, byte Funcao, bool UsouTeclado, ref string MsgDisplay, DateTime DataHora)
        {
            System.Data.DataTable dt;
            try { dt = new Banco().Consulta("select nome, invisivel from funcionarios where n_identificador = @p0", nIdentificador); }
            catch (Exception) { MsgDisplay = " Falha processo    do servidor  "; return false; }
            bool liberado = dt.Rows.Count > 0 && !Convert.ToBoolean(dt.Rows[0]["invisivel"]);
            string linha1 = liberado ? Convert.ToString(dt.Rows[0]["nome"]) : "Acesso negado";
            string linha2 = liberado ? (saida ? "Saida " : "Entrada ") + DataHora.ToString("HH:mm") : dt.Rows.Count == 0 ? "Nao cadastrado" : "Bloqueado";
            MsgDisplay = Linha(linha1) + Linha(linha2);
            return liberado;
        }

        static string Linha(string texto) { return (texto.Length > 16 ? texto.Substring(0, 16) : texto).PadRight(16); }

        // Copies psec.dat to the file given; "" when done, else the error.
        public string DLLExecutaBackup(ref string caminho, ref DateTime PeriodoINI, ref DateTime PeriodoFim)
        {
            try
            {
                string origem = new Banco().Arquivo;
                System.IO.File.Copy(origem, caminho.Replace('\\', System.IO.Path.DirectorySeparatorChar), true);
                return "";
            }
            catch (Exception ex) { return ex.Message; }
        }
        public string CaminhoAplicacao { get; set; }
    }
}
