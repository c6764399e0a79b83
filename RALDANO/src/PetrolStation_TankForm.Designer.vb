<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PetrolStation_TankForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PetrolStation_TankForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblTankCode = New System.Windows.Forms.Label()
        Me.tankCodetxt = New System.Windows.Forms.TextBox()
        Me.lblTankName = New System.Windows.Forms.Label()
        Me.tankNametxt = New System.Windows.Forms.TextBox()
        Me.lblFuelType = New System.Windows.Forms.Label()
        Me.fuelTypeCombo = New System.Windows.Forms.ComboBox()
        Me.lblCapacity = New System.Windows.Forms.Label()
        Me.capacitytxt = New System.Windows.Forms.TextBox()
        Me.lblCurrentLevel = New System.Windows.Forms.Label()
        Me.currentLeveltxt = New System.Windows.Forms.TextBox()
        Me.lblMinThreshold = New System.Windows.Forms.Label()
        Me.minThresholdtxt = New System.Windows.Forms.TextBox()
        Me.lblStatus = New System.Windows.Forms.Label()
        Me.statusCombo = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(884, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Tank Master"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblTankCode)
        Me.Panel1.Controls.Add(Me.tankCodetxt)
        Me.Panel1.Controls.Add(Me.lblTankName)
        Me.Panel1.Controls.Add(Me.tankNametxt)
        Me.Panel1.Controls.Add(Me.lblFuelType)
        Me.Panel1.Controls.Add(Me.fuelTypeCombo)
        Me.Panel1.Controls.Add(Me.lblCapacity)
        Me.Panel1.Controls.Add(Me.capacitytxt)
        Me.Panel1.Controls.Add(Me.lblCurrentLevel)
        Me.Panel1.Controls.Add(Me.currentLeveltxt)
        Me.Panel1.Controls.Add(Me.lblMinThreshold)
        Me.Panel1.Controls.Add(Me.minThresholdtxt)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.statusCombo)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(860, 140)
        Me.Panel1.TabIndex = 1
        '
        'lblTankCode
        '
        Me.lblTankCode.AutoSize = True
        Me.lblTankCode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTankCode.Location = New System.Drawing.Point(14, 18)
        Me.lblTankCode.Name = "lblTankCode"
        Me.lblTankCode.Size = New System.Drawing.Size(64, 15)
        Me.lblTankCode.TabIndex = 0
        Me.lblTankCode.Text = "Tank Code"
        '
        'tankCodetxt
        '
        Me.tankCodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tankCodetxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.tankCodetxt.Location = New System.Drawing.Point(126, 15)
        Me.tankCodetxt.MaxLength = 20
        Me.tankCodetxt.Name = "tankCodetxt"
        Me.tankCodetxt.Size = New System.Drawing.Size(145, 24)
        Me.tankCodetxt.TabIndex = 1
        '
        'lblTankName
        '
        Me.lblTankName.AutoSize = True
        Me.lblTankName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTankName.Location = New System.Drawing.Point(290, 18)
        Me.lblTankName.Name = "lblTankName"
        Me.lblTankName.Size = New System.Drawing.Size(69, 15)
        Me.lblTankName.TabIndex = 2
        Me.lblTankName.Text = "Tank Name"
        '
        'tankNametxt
        '
        Me.tankNametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tankNametxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.tankNametxt.Location = New System.Drawing.Point(392, 15)
        Me.tankNametxt.MaxLength = 60
        Me.tankNametxt.Name = "tankNametxt"
        Me.tankNametxt.Size = New System.Drawing.Size(195, 24)
        Me.tankNametxt.TabIndex = 3
        '
        'lblFuelType
        '
        Me.lblFuelType.AutoSize = True
        Me.lblFuelType.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFuelType.Location = New System.Drawing.Point(604, 18)
        Me.lblFuelType.Name = "lblFuelType"
        Me.lblFuelType.Size = New System.Drawing.Size(59, 15)
        Me.lblFuelType.TabIndex = 4
        Me.lblFuelType.Text = "Fuel Type"
        '
        'fuelTypeCombo
        '
        Me.fuelTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fuelTypeCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fuelTypeCombo.FormattingEnabled = True
        Me.fuelTypeCombo.Location = New System.Drawing.Point(680, 15)
        Me.fuelTypeCombo.Name = "fuelTypeCombo"
        Me.fuelTypeCombo.Size = New System.Drawing.Size(164, 25)
        Me.fuelTypeCombo.TabIndex = 5
        '
        'lblCapacity
        '
        Me.lblCapacity.AutoSize = True
        Me.lblCapacity.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCapacity.Location = New System.Drawing.Point(14, 58)
        Me.lblCapacity.Name = "lblCapacity"
        Me.lblCapacity.Size = New System.Drawing.Size(70, 15)
        Me.lblCapacity.TabIndex = 6
        Me.lblCapacity.Text = "Capacity (L)"
        '
        'capacitytxt
        '
        Me.capacitytxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.capacitytxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.capacitytxt.Location = New System.Drawing.Point(126, 55)
        Me.capacitytxt.Name = "capacitytxt"
        Me.capacitytxt.Size = New System.Drawing.Size(145, 24)
        Me.capacitytxt.TabIndex = 7
        Me.capacitytxt.Text = "0.00"
        Me.capacitytxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblCurrentLevel
        '
        Me.lblCurrentLevel.AutoSize = True
        Me.lblCurrentLevel.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblCurrentLevel.Location = New System.Drawing.Point(290, 58)
        Me.lblCurrentLevel.Name = "lblCurrentLevel"
        Me.lblCurrentLevel.Size = New System.Drawing.Size(100, 15)
        Me.lblCurrentLevel.TabIndex = 8
        Me.lblCurrentLevel.Text = "Current Level (L)"
        '
        'currentLeveltxt
        '
        Me.currentLeveltxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.currentLeveltxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.currentLeveltxt.Location = New System.Drawing.Point(392, 55)
        Me.currentLeveltxt.Name = "currentLeveltxt"
        Me.currentLeveltxt.Size = New System.Drawing.Size(145, 24)
        Me.currentLeveltxt.TabIndex = 9
        Me.currentLeveltxt.Text = "0.00"
        Me.currentLeveltxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblMinThreshold
        '
        Me.lblMinThreshold.AutoSize = True
        Me.lblMinThreshold.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMinThreshold.Location = New System.Drawing.Point(558, 58)
        Me.lblMinThreshold.Name = "lblMinThreshold"
        Me.lblMinThreshold.Size = New System.Drawing.Size(103, 15)
        Me.lblMinThreshold.TabIndex = 10
        Me.lblMinThreshold.Text = "Min Threshold (L)"
        '
        'minThresholdtxt
        '
        Me.minThresholdtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.minThresholdtxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.minThresholdtxt.Location = New System.Drawing.Point(680, 55)
        Me.minThresholdtxt.Name = "minThresholdtxt"
        Me.minThresholdtxt.Size = New System.Drawing.Size(164, 24)
        Me.minThresholdtxt.TabIndex = 11
        Me.minThresholdtxt.Text = "0.00"
        Me.minThresholdtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(14, 98)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(42, 15)
        Me.lblStatus.TabIndex = 12
        Me.lblStatus.Text = "Status"
        '
        'statusCombo
        '
        Me.statusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.statusCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.statusCombo.FormattingEnabled = True
        Me.statusCombo.Items.AddRange(New Object() {"Active", "Inactive", "Maintenance"})
        Me.statusCombo.Location = New System.Drawing.Point(126, 95)
        Me.statusCombo.Name = "statusCombo"
        Me.statusCombo.Size = New System.Drawing.Size(145, 25)
        Me.statusCombo.TabIndex = 13
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.savebtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 200)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(860, 56)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'savebtn
        '
        Me.savebtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.savebtn.Location = New System.Drawing.Point(14, 14)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(110, 32)
        Me.savebtn.TabIndex = 0
        Me.savebtn.Text = "Save"
        Me.savebtn.UseVisualStyleBackColor = True
        '
        'clearbtn
        '
        Me.clearbtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.clearbtn.Location = New System.Drawing.Point(134, 14)
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.Size = New System.Drawing.Size(110, 32)
        Me.clearbtn.TabIndex = 1
        Me.clearbtn.Text = "Clear"
        Me.clearbtn.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        Me.exitbtn.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.exitbtn.Location = New System.Drawing.Point(254, 14)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(110, 32)
        Me.exitbtn.TabIndex = 2
        Me.exitbtn.Text = "Close"
        Me.exitbtn.UseVisualStyleBackColor = True
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.records_Gridview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.75!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.ColumnHeadersHeight = 32
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.Location = New System.Drawing.Point(12, 264)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(860, 264)
        Me.records_Gridview.TabIndex = 3
        Me.records_Gridview.Theme = CType(0, Guna.UI.WinForms.GunaDataGridViewPresetThemes)
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.records_Gridview.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.ThemeStyle.HeaderStyle.Height = 32
        Me.records_Gridview.ThemeStyle.ReadOnly = True
        Me.records_Gridview.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.records_Gridview.ThemeStyle.RowsStyle.Height = 22
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'PetrolStation_TankForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 540)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PetrolStation_TankForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tank Master"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblTankCode As Label
    Friend WithEvents tankCodetxt As TextBox
    Friend WithEvents lblTankName As Label
    Friend WithEvents tankNametxt As TextBox
    Friend WithEvents lblFuelType As Label
    Friend WithEvents fuelTypeCombo As ComboBox
    Friend WithEvents lblCapacity As Label
    Friend WithEvents capacitytxt As TextBox
    Friend WithEvents lblCurrentLevel As Label
    Friend WithEvents currentLeveltxt As TextBox
    Friend WithEvents lblMinThreshold As Label
    Friend WithEvents minThresholdtxt As TextBox
    Friend WithEvents lblStatus As Label
    Friend WithEvents statusCombo As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents savebtn As Button
    Friend WithEvents clearbtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
End Class
