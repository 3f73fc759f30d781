// Stands in for the class clsABONOS_PARCIAIS of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsABONOS_PARCIAIS names this class, so "New clsABONOS_PARCIAIS" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class AbonosParciais : clsABONOS_PARCIAIS
    {
        public void IncluirAbonoParcial(ref stuABONO_PARCIAL DadosAbono) { }
        public void AlterarAbonoParcial(ref int AbonoID, ref stuABONO_PARCIAL DadosAbono) { }
        public void ExcluirAbonoParcial(ref int AbonoID) { }
    }
}
