// Stand-in for the desktop program pontos.exe, which is not part of this code. It sits in the install
// folder so that the task service can read its version (the automatic update sends it); it does nothing.
using System.Reflection;

[assembly: AssemblyVersion("4.0.0.0")]
[assembly: AssemblyFileVersion("4.0.0.0")]
[assembly: AssemblyInformationalVersion("4.0.0")]

static class Pontos
{
    static void Main()
    {
    }
}
