// Stands in for the class clsINTEGRACAO of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsINTEGRACAO names this class, so "New clsINTEGRACAO" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class Integracao : clsINTEGRACAO
    {
        public string RetornaConnectionString() { return ""; }
        public void SalvaConfigs() { }
        public void CarregaConfigs() { }
        public void TestaIntegracao(int funcionarioId, bool Excluir) { }
    }
}
