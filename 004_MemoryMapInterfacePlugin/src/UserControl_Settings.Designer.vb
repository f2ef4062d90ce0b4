Partial Class UserControl_Settings
    Inherits System.Windows.Forms.UserControl

    Private Sub InitializeComponent()
        Me.lbl_OutputBits = New System.Windows.Forms.Label()
        Me.cmb_OutputBits = New System.Windows.Forms.ComboBox()
        Me.lbl_OutputType = New System.Windows.Forms.Label()
        Me.cmb_OutputType = New System.Windows.Forms.ComboBox()
        Me.lbl_Name = New System.Windows.Forms.Label()
        Me.txt_Name = New System.Windows.Forms.TextBox()
        Me.lbl_OutPutRateMS = New System.Windows.Forms.Label()
        Me.num_OutPutRateMS = New System.Windows.Forms.NumericUpDown()
        Me.btn_Save = New System.Windows.Forms.Button()
        CType(Me.num_OutPutRateMS, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'lbl_OutputBits
        '
        Me.lbl_OutputBits.Location = New System.Drawing.Point(8, 11)
        Me.lbl_OutputBits.Name = "lbl_OutputBits"
        Me.lbl_OutputBits.Size = New System.Drawing.Size(120, 20)
        Me.lbl_OutputBits.Text = "Output bits"
        '
        'cmb_OutputBits
        '
        Me.cmb_OutputBits.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_OutputBits.Location = New System.Drawing.Point(136, 8)
        Me.cmb_OutputBits.Name = "cmb_OutputBits"
        Me.cmb_OutputBits.Size = New System.Drawing.Size(160, 21)
        '
        'lbl_OutputType
        '
        Me.lbl_OutputType.Location = New System.Drawing.Point(8, 41)
        Me.lbl_OutputType.Name = "lbl_OutputType"
        Me.lbl_OutputType.Size = New System.Drawing.Size(120, 20)
        Me.lbl_OutputType.Text = "Output type"
        '
        'cmb_OutputType
        '
        Me.cmb_OutputType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmb_OutputType.Location = New System.Drawing.Point(136, 38)
        Me.cmb_OutputType.Name = "cmb_OutputType"
        Me.cmb_OutputType.Size = New System.Drawing.Size(160, 21)
        '
        'lbl_Name
        '
        Me.lbl_Name.Location = New System.Drawing.Point(8, 71)
        Me.lbl_Name.Name = "lbl_Name"
        Me.lbl_Name.Size = New System.Drawing.Size(120, 20)
        Me.lbl_Name.Text = "Memory map name"
        '
        'txt_Name
        '
        Me.txt_Name.Location = New System.Drawing.Point(136, 68)
        Me.txt_Name.Name = "txt_Name"
        Me.txt_Name.Size = New System.Drawing.Size(160, 20)
        '
        'lbl_OutPutRateMS
        '
        Me.lbl_OutPutRateMS.Location = New System.Drawing.Point(8, 101)
        Me.lbl_OutPutRateMS.Name = "lbl_OutPutRateMS"
        Me.lbl_OutPutRateMS.Size = New System.Drawing.Size(120, 20)
        Me.lbl_OutPutRateMS.Text = "Output rate (ms)"
        '
        'num_OutPutRateMS
        '
        Me.num_OutPutRateMS.Location = New System.Drawing.Point(136, 98)
        Me.num_OutPutRateMS.Maximum = New Decimal(New Integer() {10000, 0, 0, 0})
        Me.num_OutPutRateMS.Name = "num_OutPutRateMS"
        Me.num_OutPutRateMS.Size = New System.Drawing.Size(160, 20)
        '
        'btn_Save
        '
        Me.btn_Save.Location = New System.Drawing.Point(221, 130)
        Me.btn_Save.Name = "btn_Save"
        Me.btn_Save.Size = New System.Drawing.Size(75, 25)
        Me.btn_Save.Text = "Save"
        '
        'UserControl_Settings
        '
        Me.Controls.Add(Me.lbl_OutputBits)
        Me.Controls.Add(Me.cmb_OutputBits)
        Me.Controls.Add(Me.lbl_OutputType)
        Me.Controls.Add(Me.cmb_OutputType)
        Me.Controls.Add(Me.lbl_Name)
        Me.Controls.Add(Me.txt_Name)
        Me.Controls.Add(Me.lbl_OutPutRateMS)
        Me.Controls.Add(Me.num_OutPutRateMS)
        Me.Controls.Add(Me.btn_Save)
        Me.Name = "UserControl_Settings"
        Me.Size = New System.Drawing.Size(310, 165)
        CType(Me.num_OutPutRateMS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lbl_OutputBits As System.Windows.Forms.Label
    Friend WithEvents cmb_OutputBits As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_OutputType As System.Windows.Forms.Label
    Friend WithEvents cmb_OutputType As System.Windows.Forms.ComboBox
    Friend WithEvents lbl_Name As System.Windows.Forms.Label
    Friend WithEvents txt_Name As System.Windows.Forms.TextBox
    Friend WithEvents lbl_OutPutRateMS As System.Windows.Forms.Label
    Friend WithEvents num_OutPutRateMS As System.Windows.Forms.NumericUpDown
    Friend WithEvents btn_Save As System.Windows.Forms.Button
End Class
