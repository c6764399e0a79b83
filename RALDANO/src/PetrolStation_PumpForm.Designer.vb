<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PetrolStation_PumpForm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PetrolStation_PumpForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblPumpCode = New System.Windows.Forms.Label()
        Me.pumpCodetxt = New System.Windows.Forms.TextBox()
        Me.lblPumpName = New System.Windows.Forms.Label()
        Me.pumpNametxt = New System.Windows.Forms.TextBox()
        Me.lblTank = New System.Windows.Forms.Label()
        Me.tankCombo = New System.Windows.Forms.ComboBox()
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
        Me.Headerlabel.Size = New System.Drawing.Size(860, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Pump Master"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblPumpCode)
        Me.Panel1.Controls.Add(Me.pumpCodetxt)
        Me.Panel1.Controls.Add(Me.lblPumpName)
        Me.Panel1.Controls.Add(Me.pumpNametxt)
        Me.Panel1.Controls.Add(Me.lblTank)
        Me.Panel1.Controls.Add(Me.tankCombo)
        Me.Panel1.Controls.Add(Me.lblMeterReading)
        Me.Panel1.Controls.Add(Me.meterReadingtxt)
        Me.Panel1.Controls.Add(Me.lblStatus)
        Me.Panel1.Controls.Add(Me.statusCombo)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(836, 102)
        Me.Panel1.TabIndex = 1
        '
        'lblPumpCode
        '
        Me.lblPumpCode.AutoSize = True
        Me.lblPumpCode.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPumpCode.Location = New System.Drawing.Point(14, 18)
        Me.lblPumpCode.Name = "lblPumpCode"
        Me.lblPumpCode.Size = New System.Drawing.Size(70, 15)
        Me.lblPumpCode.TabIndex = 0
        Me.lblPumpCode.Text = "Pump Code"
        '
        'pumpCodetxt
        '
        Me.pumpCodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pumpCodetxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.pumpCodetxt.Location = New System.Drawing.Point(116, 15)
        Me.pumpCodetxt.MaxLength = 20
        Me.pumpCodetxt.Name = "pumpCodetxt"
        Me.pumpCodetxt.Size = New System.Drawing.Size(145, 24)
        Me.pumpCodetxt.TabIndex = 1
        '
        'lblPumpName
        '
        Me.lblPumpName.AutoSize = True
        Me.lblPumpName.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPumpName.Location = New System.Drawing.Point(280, 18)
        Me.lblPumpName.Name = "lblPumpName"
        Me.lblPumpName.Size = New System.Drawing.Size(75, 15)
        Me.lblPumpName.TabIndex = 2
        Me.lblPumpName.Text = "Pump Name"
        '
        'pumpNametxt
        '
        Me.pumpNametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pumpNametxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.pumpNametxt.Location = New System.Drawing.Point(374, 15)
        Me.pumpNametxt.MaxLength = 60
        Me.pumpNametxt.Name = "pumpNametxt"
        Me.pumpNametxt.Size = New System.Drawing.Size(200, 24)
        Me.pumpNametxt.TabIndex = 3
        '
        'lblTank
        '
        Me.lblTank.AutoSize = True
        Me.lblTank.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTank.Location = New System.Drawing.Point(594, 18)
        Me.lblTank.Name = "lblTank"
        Me.lblTank.Size = New System.Drawing.Size(33, 15)
        Me.lblTank.TabIndex = 4
        Me.lblTank.Text = "Tank"
        '
        'tankCombo
        '
        Me.tankCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tankCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.tankCombo.FormattingEnabled = True
        Me.tankCombo.Location = New System.Drawing.Point(650, 15)
        Me.tankCombo.Name = "tankCombo"
        Me.tankCombo.Size = New System.Drawing.Size(170, 25)
        Me.tankCombo.TabIndex = 5
        '
        'lblMeterReading
        '
        Me.lblMeterReading.AutoSize = True
        Me.lblMeterReading.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblMeterReading.Location = New System.Drawing.Point(14, 58)
        Me.lblMeterReading.Name = "lblMeterReading"
        Me.lblMeterReading.Size = New System.Drawing.Size(90, 15)
        Me.lblMeterReading.TabIndex = 6
        Me.lblMeterReading.Text = "Meter Reading"
        '
        'meterReadingtxt
        '
        Me.meterReadingtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.meterReadingtxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.meterReadingtxt.Location = New System.Drawing.Point(116, 55)
        Me.meterReadingtxt.Name = "meterReadingtxt"
        Me.meterReadingtxt.Size = New System.Drawing.Size(145, 24)
        Me.meterReadingtxt.TabIndex = 7
        Me.meterReadingtxt.Text = "0.00"
        Me.meterReadingtxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblStatus
        '
        Me.lblStatus.AutoSize = True
        Me.lblStatus.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblStatus.Location = New System.Drawing.Point(280, 58)
        Me.lblStatus.Name = "lblStatus"
        Me.lblStatus.Size = New System.Drawing.Size(42, 15)
        Me.lblStatus.TabIndex = 8
        Me.lblStatus.Text = "Status"
        '
        'statusCombo
        '
        Me.statusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.statusCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.statusCombo.FormattingEnabled = True
        Me.statusCombo.Items.AddRange(New Object() {"Active", "Inactive", "Maintenance"})
        Me.statusCombo.Location = New System.Drawing.Point(374, 55)
        Me.statusCombo.Name = "statusCombo"
        Me.statusCombo.Size = New System.Drawing.Size(200, 25)
        Me.statusCombo.TabIndex = 9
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
        Me.GroupBox1.Size = New System.Drawing.Size(836, 56)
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
        Me.records_Gridview.Size = New System.Drawing.Size(836, 282)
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
        'PetrolStation_PumpForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(860, 520)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PetrolStation_PumpForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Pump Master"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblPumpCode As Label
    Friend WithEvents pumpCodetxt As TextBox
    Friend WithEvents lblPumpName As Label
    Friend WithEvents pumpNametxt As TextBox
    Friend WithEvents lblTank As Label
    Friend WithEvents tankCombo As ComboBox
    Friend WithEvents lblMeterReading As Label
    Friend WithEvents meterReadingtxt As TextBox
    Friend WithEvents lblStatus As Label
    Friend WithEvents statusCombo As ComboBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents savebtn As Button
    Friend WithEvents clearbtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
End Class
