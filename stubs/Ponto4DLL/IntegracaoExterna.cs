// Stands in for the class clsINTEGRACAO_EXTERNA of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsINTEGRACAO_EXTERNA names this class, so "New clsINTEGRACAO_EXTERNA" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class IntegracaoExterna : clsINTEGRACAO_EXTERNA
    {
        public void TestaIntegracaoExterna() { }
    }
}
