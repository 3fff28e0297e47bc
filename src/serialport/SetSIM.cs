using System;

namespace serialport
{
    /// <summary>
    /// SIM卡设置: the meter's C5 5C A1 47 00 frame (FF there reads it, button40_Click) with the SIM
    /// choice coded as reply C858 reads it back.
    /// </summary>
    public partial class SetSIM : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public SetSIM()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            // 正面SIM 11, 背面SIM 22, 先正面SIM后背面SIM 33, 先背面SIM后正面SIM 44, in the order of the list.
            string frame = "68" + Form1.Addr + "C55CA14700" + new[] { "11", "22", "33", "44" }[cmbSIM.Items.IndexOf(cmbSIM.Text)];
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
