/*
 * Loads the owner Form1's serial settings into four lists when the dialog opens and writes the
 * chosen values back on 确定, while 取消 closes without writing. The owner must be a Form1, because
 * both handlers cast it.
 */
using System;

namespace serialport
{
    /// <summary>
    /// 设置: the owner Form1's serial settings, which btnOpenCom_Click applies on the next open.
    /// </summary>
    public partial class Settings : CCWin.Skin_Mac
    {
        public Settings()
        {
            InitializeComponent();
        }

        private void Settings_Load(object sender, EventArgs e)
        {
            Form1 owner = (Form1)Owner;
            cmbBaudRate.Text = Convert.ToString(owner.baudRate);
            cmbDataBits.Text = Convert.ToString(owner.dataBits);
            cmbStopBits.Text = owner.stopBits;
            cmbParity.Text = owner.parity;
        }

        private void btnOK_Click(object sender, EventArgs e)
        {
            Form1 owner = (Form1)Owner;
            // Text that is not a number makes Convert.ToInt32 throw, and any field assigned before
            // that point keeps its new value.
            owner.baudRate = Convert.ToInt32(cmbBaudRate.Text);
            owner.dataBits = Convert.ToInt32(cmbDataBits.Text);
            owner.stopBits = cmbStopBits.Text;
            owner.parity = cmbParity.Text;
            Close();
        }
    }
}
