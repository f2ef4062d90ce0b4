namespace Generic2DStandard_AxisAssignmentsPlugin
{
    partial class UserControl_Settings
    {
        private void InitializeComponent()
        {
            this.pic_Backdrop = new System.Windows.Forms.PictureBox();
            this.grid_Slots = new System.Windows.Forms.DataGridView();
            this.Axis = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Slot = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DOF = new System.Windows.Forms.DataGridViewComboBoxColumn();
            this.DIR = new System.Windows.Forms.DataGridViewCheckBoxColumn();
            this.PER = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Smoothing = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.WashoutGain = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.Boundary = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.DeadZone = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.WashoutReturn = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.TractionLoss = new System.Windows.Forms.DataGridViewTextBoxColumn();
            this.btn_Save = new System.Windows.Forms.Button();
            ((System.ComponentModel.ISupportInitialize)(this.pic_Backdrop)).BeginInit();
            ((System.ComponentModel.ISupportInitialize)(this.grid_Slots)).BeginInit();
            this.SuspendLayout();
            //
            // pic_Backdrop
            //
            this.pic_Backdrop.BackgroundImageLayout = System.Windows.Forms.ImageLayout.Stretch;
            this.pic_Backdrop.Location = new System.Drawing.Point(8, 8);
            this.pic_Backdrop.Name = "pic_Backdrop";
            this.pic_Backdrop.Size = new System.Drawing.Size(200, 150);
            //
            // grid_Slots
            //
            this.grid_Slots.AllowUserToAddRows = false;
            this.grid_Slots.AllowUserToDeleteRows = false;
            this.grid_Slots.Anchor = System.Windows.Forms.AnchorStyles.Top | System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Left | System.Windows.Forms.AnchorStyles.Right;
            this.grid_Slots.Columns.AddRange(new System.Windows.Forms.DataGridViewColumn[] { this.Axis, this.Slot, this.DOF, this.DIR, this.PER, this.Smoothing, this.WashoutGain, this.Boundary, this.DeadZone, this.WashoutReturn, this.TractionLoss });
            this.grid_Slots.Location = new System.Drawing.Point(8, 166);
            this.grid_Slots.Name = "grid_Slots";
            this.grid_Slots.RowHeadersVisible = false;
            this.grid_Slots.Size = new System.Drawing.Size(764, 390);
            this.grid_Slots.CellValueChanged += new System.Windows.Forms.DataGridViewCellEventHandler(this.grid_Slots_CellValueChanged);
            this.grid_Slots.CurrentCellDirtyStateChanged += new System.EventHandler(this.grid_Slots_CurrentCellDirtyStateChanged);
            //
            // Axis
            //
            this.Axis.HeaderText = "Axis";
            this.Axis.Name = "Axis";
            this.Axis.ReadOnly = true;
            this.Axis.ValueType = typeof(int);
            this.Axis.Width = 40;
            //
            // Slot
            //
            this.Slot.HeaderText = "Slot";
            this.Slot.Name = "Slot";
            this.Slot.ReadOnly = true;
            this.Slot.ValueType = typeof(int);
            this.Slot.Width = 40;
            //
            // DOF
            //
            this.DOF.HeaderText = "Force";
            this.DOF.Name = "DOF";
            this.DOF.Items.AddRange(new object[] { "", "Roll", "Pitch", "Heave", "Yaw", "Sway", "Surge", "Extra1", "Extra2", "Extra3" });
            //
            // DIR
            //
            this.DIR.HeaderText = "Reverse";
            this.DIR.Name = "DIR";
            this.DIR.Width = 60;
            //
            // PER
            //
            this.PER.HeaderText = "Percent";
            this.PER.Name = "PER";
            this.PER.ValueType = typeof(int);
            this.PER.Width = 70;
            //
            // Smoothing
            //
            this.Smoothing.HeaderText = "Smoothing";
            this.Smoothing.Name = "Smoothing";
            this.Smoothing.ValueType = typeof(int);
            this.Smoothing.Width = 70;
            //
            // WashoutGain
            //
            this.WashoutGain.HeaderText = "Washout gain";
            this.WashoutGain.Name = "WashoutGain";
            this.WashoutGain.ValueType = typeof(double);
            this.WashoutGain.Width = 70;
            //
            // Boundary
            //
            this.Boundary.HeaderText = "Boundary";
            this.Boundary.Name = "Boundary";
            this.Boundary.ValueType = typeof(int);
            this.Boundary.Width = 70;
            //
            // DeadZone
            //
            this.DeadZone.HeaderText = "Dead zone";
            this.DeadZone.Name = "DeadZone";
            this.DeadZone.ValueType = typeof(int);
            this.DeadZone.Width = 70;
            //
            // WashoutReturn
            //
            this.WashoutReturn.HeaderText = "Washout return";
            this.WashoutReturn.Name = "WashoutReturn";
            this.WashoutReturn.ValueType = typeof(int);
            this.WashoutReturn.Width = 70;
            //
            // TractionLoss
            //
            this.TractionLoss.HeaderText = "Traction loss";
            this.TractionLoss.Name = "TractionLoss";
            this.TractionLoss.ValueType = typeof(int);
            this.TractionLoss.Width = 70;
            //
            // btn_Save
            //
            this.btn_Save.Anchor = System.Windows.Forms.AnchorStyles.Bottom | System.Windows.Forms.AnchorStyles.Right;
            this.btn_Save.Location = new System.Drawing.Point(697, 564);
            this.btn_Save.Name = "btn_Save";
            this.btn_Save.Size = new System.Drawing.Size(75, 25);
            this.btn_Save.Text = "Save";
            this.btn_Save.Click += new System.EventHandler(this.btn_Save_Click);
            //
            // UserControl_Settings
            //
            this.Controls.Add(this.pic_Backdrop);
            this.Controls.Add(this.grid_Slots);
            this.Controls.Add(this.btn_Save);
            this.Name = "UserControl_Settings";
            this.Size = new System.Drawing.Size(780, 597);
            ((System.ComponentModel.ISupportInitialize)(this.pic_Backdrop)).EndInit();
            ((System.ComponentModel.ISupportInitialize)(this.grid_Slots)).EndInit();
            this.ResumeLayout(false);
        }

        public System.Windows.Forms.PictureBox pic_Backdrop;
        private System.Windows.Forms.DataGridView grid_Slots;
        private System.Windows.Forms.DataGridViewTextBoxColumn Axis;
        private System.Windows.Forms.DataGridViewTextBoxColumn Slot;
        private System.Windows.Forms.DataGridViewComboBoxColumn DOF;
        private System.Windows.Forms.DataGridViewCheckBoxColumn DIR;
        private System.Windows.Forms.DataGridViewTextBoxColumn PER;
        private System.Windows.Forms.DataGridViewTextBoxColumn Smoothing;
        private System.Windows.Forms.DataGridViewTextBoxColumn WashoutGain;
        private System.Windows.Forms.DataGridViewTextBoxColumn Boundary;
        private System.Windows.Forms.DataGridViewTextBoxColumn DeadZone;
        private System.Windows.Forms.DataGridViewTextBoxColumn WashoutReturn;
        private System.Windows.Forms.DataGridViewTextBoxColumn TractionLoss;
        private System.Windows.Forms.Button btn_Save;
    }
}
