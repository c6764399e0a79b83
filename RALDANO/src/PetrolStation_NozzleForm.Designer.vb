<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PetrolStation_NozzleForm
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
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PetrolStation_NozzleForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblNozzleCode = New System.Windows.Forms.Label()
        Me.nozzleCodetxt = New System.Windows.Forms.TextBox()
        Me.lblNozzleName = New System.Windows.Forms.Label()
        Me.nozzleNametxt = New System.Windows.Forms.TextBox()
        Me.lblPump = New System.Windows.Forms.Label()
        Me.pumpCombo = New System.Windows.Forms.ComboBox()
        Me.lblFuelType = New System.Windows.Forms.Label()
        Me.fuelTypeCombo = New System.Windows.Forms.ComboBox()
        Me.lblMeterReading = New System.Windows.Forms.Label()
        Me.meterReadingtxt = New System.Windows.Forms.TextBox()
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
        Me.Headerlabel.Text = "Nozzle Master"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblNozzleCode)
        Me.Panel1.Controls.Add(Me.nozzleCodetxt)
        Me.Panel1.Controls.Add(Me.lblNozzleName)
        Me.Panel1.Controls.Add(Me.nozzleNametxt)
        Me.Panel1.Controls.Add(Me.lblPump)
        Me.Panel1.Controls.Add(Me.pumpCombo)
        Me.Panel1.Controls.Add(Me.lblFuelType)
        Me.Panel1.Controls.Add(Me.fuelTypeCombo)
        Me.Panel1.Controls.Add(Me.lblMeterReading)
        Me.Panel1.Controls.Add(Me.meterReadingtxt)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.statusCombo)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(860, 102)
        Me.Panel1.TabIndex = 1
        '
        'lblNozzleCode
        '
        Me.lblNozzleCode.AutoSize = True
        Me.lblNozzleCode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNozzleCode.Location = New System.Drawing.Point(14, 18)
        Me.lblNozzleCode.Name = "lblNozzleCode"
        Me.lblNozzleCode.Size = New System.Drawing.Size(76, 15)
        Me.lblNozzleCode.TabIndex = 0
        Me.lblNozzleCode.Text = "Nozzle Code"
        '
        'nozzleCodetxt
        '
        Me.nozzleCodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nozzleCodetxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.nozzleCodetxt.Location = New System.Drawing.Point(116, 15)
        Me.nozzleCodetxt.MaxLength = 20
        Me.nozzleCodetxt.Name = "nozzleCodetxt"
        Me.nozzleCodetxt.Size = New System.Drawing.Size(145, 24)
        Me.nozzleCodetxt.TabIndex = 1
        '
        'lblNozzleName
        '
        Me.lblNozzleName.AutoSize = True
        Me.lblNozzleName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNozzleName.Location = New System.Drawing.Point(280, 18)
        Me.lblNozzleName.Name = "lblNozzleName"
        Me.lblNozzleName.Size = New System.Drawing.Size(81, 15)
        Me.lblNozzleName.TabIndex = 2
        Me.lblNozzleName.Text = "Nozzle Name"
        '
        'nozzleNametxt
        '
        Me.nozzleNametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.nozzleNametxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.nozzleNametxt.Location = New System.Drawing.Point(378, 15)
        Me.nozzleNametxt.MaxLength = 60
        Me.nozzleNametxt.Name = "nozzleNametxt"
        Me.nozzleNametxt.Size = New System.Drawing.Size(200, 24)
        Me.nozzleNametxt.TabIndex = 3
        '
        'lblPump
        '
        Me.lblPump.AutoSize = True
        Me.lblPump.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPump.Location = New System.Drawing.Point(598, 18)
        Me.lblPump.Name = "lblPump"
        Me.lblPump.Size = New System.Drawing.Size(39, 15)
        Me.lblPump.TabIndex = 4
        Me.lblPump.Text = "Pump"
        '
        'pumpCombo
        '
        Me.pumpCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pumpCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.pumpCombo.FormattingEnabled = True
        Me.pumpCombo.Location = New System.Drawing.Point(674, 15)
        Me.pumpCombo.Name = "pumpCombo"
        Me.pumpCombo.Size = New System.Drawing.Size(170, 25)
        Me.pumpCombo.TabIndex = 5
        '
        'lblFuelType
        '
        Me.lblFuelType.AutoSize = True
        Me.lblFuelType.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFuelType.Location = New System.Drawing.Point(14, 58)
        Me.lblFuelType.Name = "lblFuelType"
        Me.lblFuelType.Size = New System.Drawing.Size(59, 15)
        Me.lblFuelType.TabIndex = 6
        Me.lblFuelType.Text = "Fuel Type"
        '
        'fuelTypeCombo
        '
        Me.fuelTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fuelTypeCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fuelTypeCombo.FormattingEnabled = True
        Me.fuelTypeCombo.Location = New System.Drawing.Point(116, 55)
        Me.fuelTypeCombo.Name = "fuelTypeCombo"
        Me.fuelTypeCombo.Size = New System.Drawing.Size(145, 25)
        Me.fuelTypeCombo.TabIndex = 7
        '
        'lblMeterReading
        '
        Me.lblMeterReading.AutoSize = True
        Me.lblMeterReading.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMeterReading.Location = New System.Drawing.Point(280, 58)
        Me.lblMeterReading.Name = "lblMeterReading"
        Me.lblMeterReading.Size = New System.Drawing.Size(90, 15)
        Me.lblMeterReading.TabIndex = 8
        Me.lblMeterReading.Text = "Meter Reading"
        '
        'meterReadingtxt
        '
        Me.meterReadingtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.meterReadingtxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.meterReadingtxt.Location = New System.Drawing.Point(378, 55)
        Me.meterReadingtxt.Name = "meterReadingtxt"
        Me.meterReadingtxt.Size = New System.Drawing.Size(145, 24)
        Me.meterReadingtxt.TabIndex = 9
        Me.meterReadingtxt.Text = "0.00"
        Me.meterReadingtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(598, 58)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(42, 15)
        Me.lblStatus.TabIndex = 10
        Me.lblStatus.Text = "Status"
        '
        'statusCombo
        '
        Me.statusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.statusCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.statusCombo.FormattingEnabled = True
        Me.statusCombo.Items.AddRange(New Object() {"Active", "Inactive", "Maintenance"})
        Me.statusCombo.Location = New System.Drawing.Point(674, 55)
        Me.statusCombo.Name = "statusCombo"
        Me.statusCombo.Size = New System.Drawing.Size(170, 25)
        Me.statusCombo.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.savebtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 162)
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
        Me.records_Gridview.Location = New System.Drawing.Point(12, 226)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(860, 282)
        Me.records_Gridview.TabIndex = 3
        Me.records_Gridview.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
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
        'PetrolStation_NozzleForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(884, 520)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PetrolStation_NozzleForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nozzle Master"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblNozzleCode As System.Windows.Forms.Label
    Friend WithEvents nozzleCodetxt As System.Windows.Forms.TextBox
    Friend WithEvents lblNozzleName As System.Windows.Forms.Label
    Friend WithEvents nozzleNametxt As System.Windows.Forms.TextBox
    Friend WithEvents lblPump As System.Windows.Forms.Label
    Friend WithEvents pumpCombo As System.Windows.Forms.ComboBox
    Friend WithEvents lblFuelType As System.Windows.Forms.Label
    Friend WithEvents fuelTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents lblMeterReading As System.Windows.Forms.Label
    Friend WithEvents meterReadingtxt As System.Windows.Forms.TextBox
    Friend WithEvents lblStatus As System.Windows.Forms.Label
    Friend WithEvents statusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents savebtn As System.Windows.Forms.Button
    Friend WithEvents clearbtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
End Class
