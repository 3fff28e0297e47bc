using System;

namespace serialport
{
    /// <summary>
    /// 下发指令延时设置: the meter's D9 E9 F9 C9 B9 frame (FF there reads it, button34_Click) with the
    /// wait in seconds as two decimal digits, the way reply E9E9 reads it back.
    /// </summary>
    public partial class SetDelay : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public SetDelay()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            string frame = "68" + Form1.Addr + "D9E9F9C9B9" + Convert.ToInt32(txtSeconds.Text).ToString("00");
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
