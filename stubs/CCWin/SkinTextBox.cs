// Stand-in for CCWin's SkinTextBox and RtfRichTextBox: a plain TextBox and a plain RichTextBox.
using System.Windows.Forms;

namespace CCWin.SkinControl
{
    public class SkinTextBox : TextBox
    {
    }

    public class RtfRichTextBox : RichTextBox
    {
    }
}
