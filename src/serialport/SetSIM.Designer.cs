namespace serialport
{
    partial class SetSIM
    {
        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.cmbSIM = new System.Windows.Forms.ComboBox();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(20, 23);
            this.label1.Text = "SIM卡：";
            this.cmbSIM.Location = new System.Drawing.Point(150, 20);
            this.cmbSIM.Name = "cmbSIM";
            this.cmbSIM.Size = new System.Drawing.Size(150, 21);
            this.cmbSIM.Items.AddRange(new object[] { "正面SIM", "背面SIM", "先正面SIM后背面SIM", "先背面SIM后正面SIM" });
            this.btnOK.Location = new System.Drawing.Point(60, 60);
            this.btnOK.Name = "btnOK";
            this.btnOK.Text = "确定";
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(170, 60);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Text = "取消";
            this.ClientSize = new System.Drawing.Size(320, 100);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.cmbSIM);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.Name = "SetSIM";
            this.Text = "SIM卡设置";
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.ComboBox cmbSIM;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
    }
}
