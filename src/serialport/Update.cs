using System.Windows.Forms;

namespace serialport
{
    /// <summary>
    /// 关于: the program's name and version.
    /// </summary>
    public partial class Update : CCWin.Skin_Mac
    {
        public Update()
        {
            InitializeComponent();
            lblProduct.Text = Application.ProductName + " " + Application.ProductVersion;
        }
    }
}
