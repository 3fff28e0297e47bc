using System;

namespace serialport
{
    /// <summary>
    /// 设置备份数据: the terminal's A2 frame asking for the backup record with the given index, which
    /// reply 68B2 answers with that index (as A1 is answered by 68B1).
    /// </summary>
    public partial class SetBackup : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public SetBackup()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            string frame = "68A2" + Form1.Addr + Form1.Code + Convert.ToInt32(txtIndex.Text).ToString("X6");
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
