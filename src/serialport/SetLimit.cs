using System;

namespace serialport
{
    /// <summary>
    /// 模拟量报警上下限配置: the terminal's 85 frame with the two channels' alarm limits, two bytes each
    /// in the order reply 6899 reads them back.
    /// </summary>
    public partial class SetLimit : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strSetLimit;

        public SetLimit()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            string frame = "6885" + Form1.Addr + Form1.Code
                + Convert.ToInt32(txtUpper1.Text).ToString("X4") + Convert.ToInt32(txtLower1.Text).ToString("X4")
                + Convert.ToInt32(txtUpper2.Text).ToString("X4") + Convert.ToInt32(txtLower2.Text).ToString("X4");
            strSetLimit = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
