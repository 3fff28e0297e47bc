using System;
using System.Windows.Forms;

namespace serialport
{
    /// <summary>
    /// 配置终端地址: the terminal's 82 frame carrying its new address and vendor code, which reply 6892
    /// answers.
    /// </summary>
    public partial class SetCollectorAddr : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public SetCollectorAddr()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            if (txtAddr.Text.Length != 12 || txtCode.Text.Length != 4)
            {
                MessageBox.Show("请完善终端地址和厂商代码");
                return;
            }
            string frame = "6882" + Form1.Addr + Form1.Code + txtAddr.Text + txtCode.Text;
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
