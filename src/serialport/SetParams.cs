using System;

namespace serialport
{
    /// <summary>
    /// 水表参数设置: one of the meter's numbered parameters (参数0 to 参数24, which reply F0F1F2F3F4 lists
    /// as a number byte before each value) after the command bytes of its read, 90 80 70 60 50; the
    /// value is hex text of the width that list gives it.
    /// </summary>
    public partial class SetParams : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public SetParams()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            string frame = "68" + Form1.Addr + "9080706050" + Convert.ToInt32(txtNumber.Text).ToString("X2") + txtValue.Text.Replace(" ", "");
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
