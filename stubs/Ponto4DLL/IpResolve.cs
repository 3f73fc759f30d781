// Stands in for the class clsIP_RESOLVE of the maker's COM DLL Ponto4DLL (there is no COM here):
// the coclass interface clsIP_RESOLVE names this class, so "New clsIP_RESOLVE" creates it.
namespace Ponto4DLL
{
    using System;

    public partial class IpResolve : clsIP_RESOLVE
    {
        public string AddressToName(ref string strIP) { return ""; }
        public string NameToAddress(ref string strName) { return ""; }
    }
}
