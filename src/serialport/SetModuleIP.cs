using System;

namespace serialport
{
    /// <summary>
    /// 模组IP和端口设置: the meter's 4E 42 43 4D 43 frame with the IP's four bytes and the port's two,
    /// as button9_Click_1 builds it.
    /// </summary>
    public partial class SetModuleIP : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public SetModuleIP()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            string ip = "";
            foreach (string part in txtIP.Text.Split('.'))
            {
                ip += Convert.ToInt32(part).ToString("X2");
            }
            string frame = "68" + Form1.Addr + "4E42434D43" + ip + Convert.ToInt32(txtPort.Text).ToString("X4");
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
