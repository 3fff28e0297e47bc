using System;

namespace serialport
{
    /// <summary>
    /// 上传平台地址切换: the meter's 97 96 95 94 93 frame with the platform's code, as
    /// button10_Click_2 builds it.
    /// </summary>
    public partial class AddressSwitch : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public AddressSwitch()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            // 测试平台 77, 正式平台 88, AEP平台 99, 查询 FF, in the order of the list.
            string frame = "68" + Form1.Addr + "9796959493" + new[] { "77", "88", "99", "FF" }[cmbPlatform.Items.IndexOf(cmbPlatform.Text)];
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
