using System;
using System.Windows.Forms;

namespace serialport
{
    /// <summary>
    /// 上传频率设置: the meter's D7 D6 D5 D4 D3 frame with the upload rate, checked and coded as
    /// button8_Click_1 does.
    /// </summary>
    public partial class SetUpload : CCWin.Skin_Mac
    {
        /// <summary>
        /// The finished frame as hex text for the caller to send; null when the dialog is cancelled.
        /// </summary>
        public string strCollectorAddr;

        public SetUpload()
        {
            InitializeComponent();
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            string hours = txtHours.Text;
            if (hours == "0" | hours == "00")
            {
                MessageBox.Show("上传频率不能为0！");
                return;
            }
            int value = Conversion.ToInt32(hours, 0);
            if (value == 0)
            {
                MessageBox.Show("上传频率格式错误！");
                return;
            }
            if (value > 24)
            {
                MessageBox.Show("上传频率不能大于24！");
                return;
            }
            // 22 to 24 go as their digits; 1 to 21 go as 21 minus the hours in two digits, 3 as
            // "18".
            string frame = "68" + Form1.Addr + "D7D6D5D4D3" + (value > 21 ? value.ToString() : (21 - value).ToString("00"));
            strCollectorAddr = frame + Verify.GetVerifyFramesSum(TypeConvert.HexStringToByte(frame)).ToString("X2") + "16";
            Close();
        }
    }
}
