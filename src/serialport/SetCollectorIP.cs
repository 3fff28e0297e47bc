using System;

namespace serialport
{
    /// <summary>
    /// 设置终端IP和端口: the terminal's 81 frame, which reply 6891 answers with the IP, the port and the
    /// SIM source.
    /// </summary>
    public partial class SetCollectorIP : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strIPPort;

        public SetCollectorIP()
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
            // Reply 6891 shows the port's two bytes as they stand, so the port goes as four decimal
            // digits; 88 is the outer SIM.
            string frame = "6881" + Form1.Addr + Form1.Code + ip + txtPort.Text.PadLeft(4, '0') + (chkOuterSIM.Checked ? "88" : "00");
            strIPPort = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
