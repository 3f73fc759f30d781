// Stands in for the class clsREGS_OFFLINE of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsREGS_OFFLINE names this class, so "New clsREGS_OFFLINE" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class RegsOffline : clsREGS_OFFLINE
    {
        public bool get_UsaIntegracao() { return false; }
        public void set_UsaIntegracao(ref bool p0) { }
        public void CancelarProcesso() { }
        public int TotalRejeitados() { return default(int); }
        public string Rejeitado(ref int Index) { return ""; }
        public object ListarRejeitados() { return default(object); }
        public void LimparRegistros() { }
        public void IncluirRegistro(ref DateTime Data, ref string hora, ref string Cracha, ref short EquipamentoID, ref bool saida, ref string FuncaoCodigo, ref string NSR, ref TipoCampoImportacao cTipoCampo, short fechamento = -1) { }
        public void SalvarTemporariamente() { }
        public void LerArquivoBatidasTemporarias() { }
        public void ImportaBatidas(ref bool ImportaViaOnline) { }
        public void IncluiRejeitado(ref string Data, ref string hora, ref string Cracha, ref short EquipamentoID, ref string motivo) { }
        public void EditarRejeitado(ref string Data, ref string hora, ref string Cracha, ref short EquipamentoID, ref string motivo, ref int Id) { }
        public void SalvarRejeitados(bool SuprimirMensagens, string arquivo, object lista) { }
        public short Retorna_ciclo_escala(ref DateTime Data, ref short EscalaID) { return default(short); }
        public ADODB.Recordset OrdenaRecordset() { return default(ADODB.Recordset); }
    }
}
