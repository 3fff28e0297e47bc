using System;

namespace serialport
{
    /// <summary>
    /// 485参数和数据设置: the terminal's 86 frame, which reply 6896 answers. Its fields are those reply
    /// 6899 reads back: baud rate / 600, parity in the top two bits with the repeat count below, the
    /// wait time in 8 ms steps, the expected length, then the length and bytes of the frame to send.
    /// </summary>
    public partial class Set485Parameter : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public Set485Parameter()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            string data = txtFrame.Text.Replace(" ", "");
            string frame = "6886" + Form1.Addr + Form1.Code
                + (Convert.ToInt32(cmbBaudRate.Text) / 600).ToString("X2")
                + (cmbParity.Items.IndexOf(cmbParity.Text) << 6 | Convert.ToInt32(txtRepeat.Text)).ToString("X2")
                + (Convert.ToInt32(txtWait.Text) / 8).ToString("X2")
                + Convert.ToInt32(txtExpectLength.Text).ToString("X2")
                + (data.Length / 2).ToString("X2") + data;
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
