// Stand-in for CCWin's Skin_Mac: the skinned window the meter tool's dialogs derive from, here a
// plain Form.
using System.Windows.Forms;

namespace CCWin
{
    public class Skin_Mac : Form
    {
    }
}
