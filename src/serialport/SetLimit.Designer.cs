namespace serialport
{
    partial class SetLimit
    {
        private void InitializeComponent()
        {
            this.label1 = new System.Windows.Forms.Label();
            this.txtUpper1 = new System.Windows.Forms.TextBox();
            this.label2 = new System.Windows.Forms.Label();
            this.txtLower1 = new System.Windows.Forms.TextBox();
            this.label3 = new System.Windows.Forms.Label();
            this.txtUpper2 = new System.Windows.Forms.TextBox();
            this.label4 = new System.Windows.Forms.Label();
            this.txtLower2 = new System.Windows.Forms.TextBox();
            this.btnOK = new System.Windows.Forms.Button();
            this.btnCancel = new System.Windows.Forms.Button();
            this.SuspendLayout();
            this.label1.AutoSize = true;
            this.label1.Location = new System.Drawing.Point(20, 23);
            this.label1.Text = "通道一报警上限：";
            this.txtUpper1.Location = new System.Drawing.Point(150, 20);
            this.txtUpper1.Name = "txtUpper1";
            this.txtUpper1.Size = new System.Drawing.Size(150, 21);
            this.label2.AutoSize = true;
            this.label2.Location = new System.Drawing.Point(20, 53);
            this.label2.Text = "通道一报警下限：";
            this.txtLower1.Location = new System.Drawing.Point(150, 50);
            this.txtLower1.Name = "txtLower1";
            this.txtLower1.Size = new System.Drawing.Size(150, 21);
            this.label3.AutoSize = true;
            this.label3.Location = new System.Drawing.Point(20, 83);
            this.label3.Text = "通道二报警上限：";
            this.txtUpper2.Location = new System.Drawing.Point(150, 80);
            this.txtUpper2.Name = "txtUpper2";
            this.txtUpper2.Size = new System.Drawing.Size(150, 21);
            this.label4.AutoSize = true;
            this.label4.Location = new System.Drawing.Point(20, 113);
            this.label4.Text = "通道二报警下限：";
            this.txtLower2.Location = new System.Drawing.Point(150, 110);
            this.txtLower2.Name = "txtLower2";
            this.txtLower2.Size = new System.Drawing.Size(150, 21);
            this.btnOK.Location = new System.Drawing.Point(60, 150);
            this.btnOK.Name = "btnOK";
            this.btnOK.Text = "确定";
            this.btnOK.Click += new System.EventHandler(this.btnOK_Click);
            this.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel;
            this.btnCancel.Location = new System.Drawing.Point(170, 150);
            this.btnCancel.Name = "btnCancel";
            this.btnCancel.Text = "取消";
            this.ClientSize = new System.Drawing.Size(320, 190);
            this.Controls.Add(this.label1);
            this.Controls.Add(this.txtUpper1);
            this.Controls.Add(this.label2);
            this.Controls.Add(this.txtLower1);
            this.Controls.Add(this.label3);
            this.Controls.Add(this.txtUpper2);
            this.Controls.Add(this.label4);
            this.Controls.Add(this.txtLower2);
            this.Controls.Add(this.btnOK);
            this.Controls.Add(this.btnCancel);
            this.Name = "SetLimit";
            this.Text = "模拟量报警上下限配置";
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        private System.Windows.Forms.Label label1;
        private System.Windows.Forms.TextBox txtUpper1;
        private System.Windows.Forms.Label label2;
        private System.Windows.Forms.TextBox txtLower1;
        private System.Windows.Forms.Label label3;
        private System.Windows.Forms.TextBox txtUpper2;
        private System.Windows.Forms.Label label4;
        private System.Windows.Forms.TextBox txtLower2;
        private System.Windows.Forms.Button btnOK;
        private System.Windows.Forms.Button btnCancel;
    }
}
