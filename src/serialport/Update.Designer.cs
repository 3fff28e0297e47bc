namespace serialport
{
    partial class Update
    {
        private void InitializeComponent()
        {
            this.lblProduct = new System.Windows.Forms.Label();
            this.btnOK = new System.Windows.Forms.Button();
            this.SuspendLayout();
            this.lblProduct.Location = new System.Drawing.Point(20, 20);
            this.lblProduct.Name = "lblProduct";
            this.lblProduct.AutoSize = true;
            this.btnOK.Location = new System.Drawing.Point(115, 60);
            this.btnOK.Name = "btnOK";
            this.btnOK.Text = "确定";
            this.btnOK.DialogResult = System.Windows.Forms.DialogResult.OK;
            this.ClientSize = new System.Drawing.Size(320, 100);
            this.Controls.Add(this.lblProduct);
            this.Controls.Add(this.btnOK);
            this.Name = "Update";
            this.Text = "关于";
            this.ResumeLayout(false);
            this.PerformLayout();
        }
        private System.Windows.Forms.Label lblProduct;
        private System.Windows.Forms.Button btnOK;
    }
}
