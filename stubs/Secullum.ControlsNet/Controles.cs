// Stand-in for the maker's control library Secullum.ControlsNet (not served by any registry):
// the agent uses its button, panel and combo as the plain WinForms controls.
using System.Windows.Forms;

namespace Secullum.ControlsNet
{
    public class secBOTAO : Button { }

    public class secPANEL : Panel { }

    public class secCOMBOBOX : ComboBox { }
}
