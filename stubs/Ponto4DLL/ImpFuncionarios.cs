// Stands in for the class clsIMP_FUNCIONARIOS of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsIMP_FUNCIONARIOS names this class, so "New clsIMP_FUNCIONARIOS" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class ImpFuncionarios : clsIMP_FUNCIONARIOS
    {
        public void AtivarMensagens() { }
        public void RespostaSobrescrever(ref bool sobrescrever, ref bool fazer_todos) { }
        public void CancelarImportacao() { }
        public string Importar(string xARQUIVO) { return ""; }
    }
}
