using System;

namespace serialport
{
    /// <summary>
    /// 设置GPRS重复上传次数和上传间隔: the terminal's 88 frame, which reply 6898 answers with the count
    /// and the interval in 100 ms steps.
    /// </summary>
    public partial class SetInterval : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public SetInterval()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            string frame = "6888" + Form1.Addr + Form1.Code
                + Convert.ToInt32(txtCount.Text).ToString("X2") + (Convert.ToInt32(txtInterval.Text) / 100).ToString("X2");
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
