<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class PetrolStation_ZozzleMeterReadingReportForm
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
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblFromDate = New System.Windows.Forms.Label()
        Me.fromDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.lblToDate = New System.Windows.Forms.Label()
        Me.toDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.lblPump = New System.Windows.Forms.Label()
        Me.pumpCombo = New System.Windows.Forms.ComboBox()
        Me.lblNozzle = New System.Windows.Forms.Label()
        Me.nozzleCombo = New System.Windows.Forms.ComboBox()
        Me.lblFuelType = New System.Windows.Forms.Label()
        Me.fuelTypeCombo = New System.Windows.Forms.ComboBox()
        Me.lblUser = New System.Windows.Forms.Label()
        Me.userCombo = New System.Windows.Forms.ComboBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.searchbtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.PanelSummary = New System.Windows.Forms.Panel()
        Me.lblTotalReadings = New System.Windows.Forms.Label()
        Me.totalReadingstxt = New System.Windows.Forms.TextBox()
        Me.lblTotalSoldLiters = New System.Windows.Forms.Label()
        Me.totalSoldLiterstxt = New System.Windows.Forms.TextBox()
        Me.Panel1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.Teal
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(1020, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Nozzle Meter Reading Report"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblFromDate)
        Me.Panel1.Controls.Add(Me.fromDatePicker)
        Me.Panel1.Controls.Add(Me.lblToDate)
        Me.Panel1.Controls.Add(Me.toDatePicker)
        Me.Panel1.Controls.Add(Me.lblPump)
        Me.Panel1.Controls.Add(Me.pumpCombo)
        Me.Panel1.Controls.Add(Me.lblNozzle)
        Me.Panel1.Controls.Add(Me.nozzleCombo)
        Me.Panel1.Controls.Add(Me.lblFuelType)
        Me.Panel1.Controls.Add(Me.fuelTypeCombo)
        Me.Panel1.Controls.Add(Me.lblUser)
        Me.Panel1.Controls.Add(Me.userCombo)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(996, 92)
        Me.Panel1.TabIndex = 1
        '
        'lblFromDate
        '
        Me.lblFromDate.AutoSize = True
        Me.lblFromDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFromDate.Location = New System.Drawing.Point(14, 16)
        Me.lblFromDate.Name = "lblFromDate"
        Me.lblFromDate.Size = New System.Drawing.Size(66, 15)
        Me.lblFromDate.TabIndex = 0
        Me.lblFromDate.Text = "From Date"
        '
        'fromDatePicker
        '
        Me.fromDatePicker.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fromDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.fromDatePicker.Location = New System.Drawing.Point(100, 12)
        Me.fromDatePicker.Name = "fromDatePicker"
        Me.fromDatePicker.Size = New System.Drawing.Size(140, 24)
        Me.fromDatePicker.TabIndex = 1
        '
        'lblToDate
        '
        Me.lblToDate.AutoSize = True
        Me.lblToDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblToDate.Location = New System.Drawing.Point(260, 16)
        Me.lblToDate.Name = "lblToDate"
        Me.lblToDate.Size = New System.Drawing.Size(50, 15)
        Me.lblToDate.TabIndex = 2
        Me.lblToDate.Text = "To Date"
        '
        'toDatePicker
        '
        Me.toDatePicker.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.toDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.toDatePicker.Location = New System.Drawing.Point(330, 12)
        Me.toDatePicker.Name = "toDatePicker"
        Me.toDatePicker.Size = New System.Drawing.Size(140, 24)
        Me.toDatePicker.TabIndex = 3
        '
        'lblPump
        '
        Me.lblPump.AutoSize = True
        Me.lblPump.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPump.Location = New System.Drawing.Point(495, 16)
        Me.lblPump.Name = "lblPump"
        Me.lblPump.Size = New System.Drawing.Size(40, 15)
        Me.lblPump.TabIndex = 4
        Me.lblPump.Text = "Pump"
        '
        'pumpCombo
        '
        Me.pumpCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pumpCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.pumpCombo.FormattingEnabled = True
        Me.pumpCombo.Location = New System.Drawing.Point(565, 12)
        Me.pumpCombo.Name = "pumpCombo"
        Me.pumpCombo.Size = New System.Drawing.Size(185, 24)
        Me.pumpCombo.TabIndex = 5
        '
        'lblNozzle
        '
        Me.lblNozzle.AutoSize = True
        Me.lblNozzle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNozzle.Location = New System.Drawing.Point(14, 54)
        Me.lblNozzle.Name = "lblNozzle"
        Me.lblNozzle.Size = New System.Drawing.Size(45, 15)
        Me.lblNozzle.TabIndex = 6
        Me.lblNozzle.Text = "Nozzle"
        '
        'nozzleCombo
        '
        Me.nozzleCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.nozzleCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.nozzleCombo.FormattingEnabled = True
        Me.nozzleCombo.Location = New System.Drawing.Point(100, 50)
        Me.nozzleCombo.Name = "nozzleCombo"
        Me.nozzleCombo.Size = New System.Drawing.Size(210, 24)
        Me.nozzleCombo.TabIndex = 7
        '
        'lblFuelType
        '
        Me.lblFuelType.AutoSize = True
        Me.lblFuelType.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFuelType.Location = New System.Drawing.Point(330, 54)
        Me.lblFuelType.Name = "lblFuelType"
        Me.lblFuelType.Size = New System.Drawing.Size(60, 15)
        Me.lblFuelType.TabIndex = 8
        Me.lblFuelType.Text = "Fuel Type"
        '
        'fuelTypeCombo
        '
        Me.fuelTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.fuelTypeCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fuelTypeCombo.FormattingEnabled = True
        Me.fuelTypeCombo.Location = New System.Drawing.Point(410, 50)
        Me.fuelTypeCombo.Name = "fuelTypeCombo"
        Me.fuelTypeCombo.Size = New System.Drawing.Size(210, 24)
        Me.fuelTypeCombo.TabIndex = 9
        '
        'lblUser
        '
        Me.lblUser.AutoSize = True
        Me.lblUser.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblUser.Location = New System.Drawing.Point(640, 54)
        Me.lblUser.Name = "lblUser"
        Me.lblUser.Size = New System.Drawing.Size(34, 15)
        Me.lblUser.TabIndex = 10
        Me.lblUser.Text = "User"
        '
        'userCombo
        '
        Me.userCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.userCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.userCombo.FormattingEnabled = True
        Me.userCombo.Location = New System.Drawing.Point(710, 50)
        Me.userCombo.Name = "userCombo"
        Me.userCombo.Size = New System.Drawing.Size(210, 24)
        Me.userCombo.TabIndex = 11
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.searchbtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 150)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(996, 54)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'searchbtn
        '
        Me.searchbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.searchbtn.Location = New System.Drawing.Point(16, 14)
        Me.searchbtn.Name = "searchbtn"
        Me.searchbtn.Size = New System.Drawing.Size(110, 32)
        Me.searchbtn.TabIndex = 0
        Me.searchbtn.Text = "Search"
        Me.searchbtn.UseVisualStyleBackColor = True
        '
        'clearbtn
        '
        Me.clearbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.clearbtn.Location = New System.Drawing.Point(135, 14)
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.Size = New System.Drawing.Size(110, 32)
        Me.clearbtn.TabIndex = 1
        Me.clearbtn.Text = "Clear"
        Me.clearbtn.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        Me.exitbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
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
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.records_Gridview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Teal
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.Teal
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.ColumnHeadersHeight = 32
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(212, Byte), Integer), CType(CType(237, Byte), Integer), CType(CType(232, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.Location = New System.Drawing.Point(12, 210)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(996, 330)
        Me.records_Gridview.TabIndex = 3
        '
        'PanelSummary
        '
        Me.PanelSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelSummary.BackColor = System.Drawing.Color.White
        Me.PanelSummary.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelSummary.Controls.Add(Me.lblTotalReadings)
        Me.PanelSummary.Controls.Add(Me.totalReadingstxt)
        Me.PanelSummary.Controls.Add(Me.lblTotalSoldLiters)
        Me.PanelSummary.Controls.Add(Me.totalSoldLiterstxt)
        Me.PanelSummary.Location = New System.Drawing.Point(12, 548)
        Me.PanelSummary.Name = "PanelSummary"
        Me.PanelSummary.Size = New System.Drawing.Size(996, 46)
        Me.PanelSummary.TabIndex = 4
        '
        'lblTotalReadings
        '
        Me.lblTotalReadings.AutoSize = True
        Me.lblTotalReadings.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalReadings.Location = New System.Drawing.Point(16, 14)
        Me.lblTotalReadings.Name = "lblTotalReadings"
        Me.lblTotalReadings.Size = New System.Drawing.Size(92, 15)
        Me.lblTotalReadings.TabIndex = 0
        Me.lblTotalReadings.Text = "Total Readings"
        '
        'totalReadingstxt
        '
        Me.totalReadingstxt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.totalReadingstxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totalReadingstxt.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.totalReadingstxt.Location = New System.Drawing.Point(125, 10)
        Me.totalReadingstxt.Name = "totalReadingstxt"
        Me.totalReadingstxt.ReadOnly = True
        Me.totalReadingstxt.Size = New System.Drawing.Size(110, 24)
        Me.totalReadingstxt.TabIndex = 1
        Me.totalReadingstxt.Text = "0"
        Me.totalReadingstxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblTotalSoldLiters
        '
        Me.lblTotalSoldLiters.AutoSize = True
        Me.lblTotalSoldLiters.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTotalSoldLiters.Location = New System.Drawing.Point(265, 14)
        Me.lblTotalSoldLiters.Name = "lblTotalSoldLiters"
        Me.lblTotalSoldLiters.Size = New System.Drawing.Size(102, 15)
        Me.lblTotalSoldLiters.TabIndex = 2
        Me.lblTotalSoldLiters.Text = "Total Sold Liters"
        '
        'totalSoldLiterstxt
        '
        Me.totalSoldLiterstxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.totalSoldLiterstxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.totalSoldLiterstxt.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.totalSoldLiterstxt.Location = New System.Drawing.Point(385, 10)
        Me.totalSoldLiterstxt.Name = "totalSoldLiterstxt"
        Me.totalSoldLiterstxt.ReadOnly = True
        Me.totalSoldLiterstxt.Size = New System.Drawing.Size(150, 24)
        Me.totalSoldLiterstxt.TabIndex = 3
        Me.totalSoldLiterstxt.Text = "0.00"
        Me.totalSoldLiterstxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'PetrolStation_ZozzleMeterReadingReportForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(1020, 606)
        Me.Controls.Add(Me.PanelSummary)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.MaximizeBox = False
        Me.Name = "PetrolStation_ZozzleMeterReadingReportForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nozzle Meter Reading Report"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSummary.ResumeLayout(False)
        Me.PanelSummary.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents lblFromDate As System.Windows.Forms.Label
    Friend WithEvents fromDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblToDate As System.Windows.Forms.Label
    Friend WithEvents toDatePicker As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblPump As System.Windows.Forms.Label
    Friend WithEvents pumpCombo As System.Windows.Forms.ComboBox
    Friend WithEvents lblNozzle As System.Windows.Forms.Label
    Friend WithEvents nozzleCombo As System.Windows.Forms.ComboBox
    Friend WithEvents lblFuelType As System.Windows.Forms.Label
    Friend WithEvents fuelTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents lblUser As System.Windows.Forms.Label
    Friend WithEvents userCombo As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents searchbtn As System.Windows.Forms.Button
    Friend WithEvents clearbtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents PanelSummary As System.Windows.Forms.Panel
    Friend WithEvents lblTotalReadings As System.Windows.Forms.Label
    Friend WithEvents totalReadingstxt As System.Windows.Forms.TextBox
    Friend WithEvents lblTotalSoldLiters As System.Windows.Forms.Label
    Friend WithEvents totalSoldLiterstxt As System.Windows.Forms.TextBox
End Class
