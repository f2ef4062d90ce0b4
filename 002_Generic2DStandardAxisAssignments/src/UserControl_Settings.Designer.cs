namespace Generic2DStandard_AxisAssignmentsPlugin
{
    partial class UserControl_Settings
    {
        private void InitializeComponent()
        {
            this.pic_Backdrop = new System.Windows.Forms.PictureBox();
            ((System.ComponentModel.ISupportInitialize)(this.pic_Backdrop)).BeginInit();
            this.SuspendLayout();
            //
            // pic_Backdrop
            //
            this.pic_Backdrop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.pic_Backdrop.Location = new System.Drawing.Point(0, 0);
            this.pic_Backdrop.Name = "pic_Backdrop";
            this.pic_Backdrop.Size = new System.Drawing.Size(400, 300);
            //
            // UserControl_Settings
            //
            this.Controls.Add(this.pic_Backdrop);
            this.Name = "UserControl_Settings";
            this.Size = new System.Drawing.Size(400, 300);
            ((System.ComponentModel.ISupportInitialize)(this.pic_Backdrop)).EndInit();
            this.ResumeLayout(false);
        }

        public System.Windows.Forms.PictureBox pic_Backdrop;
    }
}
