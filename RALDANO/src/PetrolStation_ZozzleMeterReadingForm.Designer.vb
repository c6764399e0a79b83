<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PetrolStation_ZozzleMeterReadingForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents lblPump As Label
    Friend WithEvents pumpCombo As ComboBox
    Friend WithEvents lblNozzle As Label
    Friend WithEvents nozzleCombo As ComboBox
    Friend WithEvents lblDate As Label
    Friend WithEvents readingDatePicker As DateTimePicker
    Friend WithEvents lblFuelType As Label
    Friend WithEvents fuelTypetxt As TextBox
    Friend WithEvents lblOpeningMeter As Label
    Friend WithEvents openingMetertxt As TextBox
    Friend WithEvents lblClosingMeter As Label
    Friend WithEvents closingMetertxt As TextBox
    Friend WithEvents lblSoldLiters As Label
    Friend WithEvents soldLiterstxt As TextBox
    Friend WithEvents lblNotes As Label
    Friend WithEvents notestxt As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents savebtn As Button
    Friend WithEvents clearbtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lblPump = New System.Windows.Forms.Label()
        Me.pumpCombo = New System.Windows.Forms.ComboBox()
        Me.lblNozzle = New System.Windows.Forms.Label()
        Me.nozzleCombo = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.readingDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.lblFuelType = New System.Windows.Forms.Label()
        Me.fuelTypetxt = New System.Windows.Forms.TextBox()
        Me.lblOpeningMeter = New System.Windows.Forms.Label()
        Me.openingMetertxt = New System.Windows.Forms.TextBox()
        Me.lblClosingMeter = New System.Windows.Forms.Label()
        Me.closingMetertxt = New System.Windows.Forms.TextBox()
        Me.lblSoldLiters = New System.Windows.Forms.Label()
        Me.soldLiterstxt = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.notestxt = New System.Windows.Forms.TextBox()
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
        Me.Headerlabel.BackColor = System.Drawing.Color.Teal
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(960, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Nozzle Meter Reading"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.lblPump)
        Me.Panel1.Controls.Add(Me.pumpCombo)
        Me.Panel1.Controls.Add(Me.lblNozzle)
        Me.Panel1.Controls.Add(Me.nozzleCombo)
        Me.Panel1.Controls.Add(Me.lblDate)
        Me.Panel1.Controls.Add(Me.readingDatePicker)
        Me.Panel1.Controls.Add(Me.lblFuelType)
        Me.Panel1.Controls.Add(Me.fuelTypetxt)
        Me.Panel1.Controls.Add(Me.lblOpeningMeter)
        Me.Panel1.Controls.Add(Me.openingMetertxt)
        Me.Panel1.Controls.Add(Me.lblClosingMeter)
        Me.Panel1.Controls.Add(Me.closingMetertxt)
        Me.Panel1.Controls.Add(Me.lblSoldLiters)
        Me.Panel1.Controls.Add(Me.soldLiterstxt)
        Me.Panel1.Controls.Add(Me.lblNotes)
        Me.Panel1.Controls.Add(Me.notestxt)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(936, 130)
        Me.Panel1.TabIndex = 1
        '
        'lblPump
        '
        Me.lblPump.AutoSize = True
        Me.lblPump.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPump.Location = New System.Drawing.Point(14, 16)
        Me.lblPump.Name = "lblPump"
        Me.lblPump.Size = New System.Drawing.Size(40, 15)
        Me.lblPump.TabIndex = 0
        Me.lblPump.Text = "Pump"
        '
        'pumpCombo
        '
        Me.pumpCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.pumpCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.pumpCombo.FormattingEnabled = True
        Me.pumpCombo.Location = New System.Drawing.Point(120, 12)
        Me.pumpCombo.Name = "pumpCombo"
        Me.pumpCombo.Size = New System.Drawing.Size(185, 24)
        Me.pumpCombo.TabIndex = 1
        '
        'lblNozzle
        '
        Me.lblNozzle.AutoSize = True
        Me.lblNozzle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNozzle.Location = New System.Drawing.Point(325, 16)
        Me.lblNozzle.Name = "lblNozzle"
        Me.lblNozzle.Size = New System.Drawing.Size(45, 15)
        Me.lblNozzle.TabIndex = 2
        Me.lblNozzle.Text = "Nozzle"
        '
        'nozzleCombo
        '
        Me.nozzleCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.nozzleCombo.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.nozzleCombo.FormattingEnabled = True
        Me.nozzleCombo.Location = New System.Drawing.Point(410, 12)
        Me.nozzleCombo.Name = "nozzleCombo"
        Me.nozzleCombo.Size = New System.Drawing.Size(210, 24)
        Me.nozzleCombo.TabIndex = 3
        '
        'lblDate
        '
        Me.lblDate.AutoSize = True
        Me.lblDate.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblDate.Location = New System.Drawing.Point(640, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(34, 15)
        Me.lblDate.TabIndex = 4
        Me.lblDate.Text = "Date"
        '
        'readingDatePicker
        '
        Me.readingDatePicker.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.readingDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.readingDatePicker.Location = New System.Drawing.Point(735, 12)
        Me.readingDatePicker.Name = "readingDatePicker"
        Me.readingDatePicker.Size = New System.Drawing.Size(180, 24)
        Me.readingDatePicker.TabIndex = 5
        '
        'lblFuelType
        '
        Me.lblFuelType.AutoSize = True
        Me.lblFuelType.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblFuelType.Location = New System.Drawing.Point(14, 54)
        Me.lblFuelType.Name = "lblFuelType"
        Me.lblFuelType.Size = New System.Drawing.Size(60, 15)
        Me.lblFuelType.TabIndex = 6
        Me.lblFuelType.Text = "Fuel Type"
        '
        'fuelTypetxt
        '
        Me.fuelTypetxt.BackColor = System.Drawing.Color.WhiteSmoke
        Me.fuelTypetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.fuelTypetxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.fuelTypetxt.Location = New System.Drawing.Point(120, 50)
        Me.fuelTypetxt.Name = "fuelTypetxt"
        Me.fuelTypetxt.ReadOnly = True
        Me.fuelTypetxt.Size = New System.Drawing.Size(185, 24)
        Me.fuelTypetxt.TabIndex = 7
        Me.fuelTypetxt.TabStop = False
        '
        'lblOpeningMeter
        '
        Me.lblOpeningMeter.AutoSize = True
        Me.lblOpeningMeter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblOpeningMeter.Location = New System.Drawing.Point(325, 54)
        Me.lblOpeningMeter.Name = "lblOpeningMeter"
        Me.lblOpeningMeter.Size = New System.Drawing.Size(80, 15)
        Me.lblOpeningMeter.TabIndex = 8
        Me.lblOpeningMeter.Text = "Opening Meter"
        '
        'openingMetertxt
        '
        Me.openingMetertxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.openingMetertxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.openingMetertxt.Location = New System.Drawing.Point(410, 50)
        Me.openingMetertxt.Name = "openingMetertxt"
        Me.openingMetertxt.Size = New System.Drawing.Size(210, 24)
        Me.openingMetertxt.TabIndex = 9
        Me.openingMetertxt.Text = "0.00"
        Me.openingMetertxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblClosingMeter
        '
        Me.lblClosingMeter.AutoSize = True
        Me.lblClosingMeter.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblClosingMeter.Location = New System.Drawing.Point(640, 54)
        Me.lblClosingMeter.Name = "lblClosingMeter"
        Me.lblClosingMeter.Size = New System.Drawing.Size(84, 15)
        Me.lblClosingMeter.TabIndex = 10
        Me.lblClosingMeter.Text = "Closing Meter"
        '
        'closingMetertxt
        '
        Me.closingMetertxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.closingMetertxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.closingMetertxt.Location = New System.Drawing.Point(735, 50)
        Me.closingMetertxt.Name = "closingMetertxt"
        Me.closingMetertxt.Size = New System.Drawing.Size(180, 24)
        Me.closingMetertxt.TabIndex = 11
        Me.closingMetertxt.Text = "0.00"
        Me.closingMetertxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblSoldLiters
        '
        Me.lblSoldLiters.AutoSize = True
        Me.lblSoldLiters.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblSoldLiters.Location = New System.Drawing.Point(14, 92)
        Me.lblSoldLiters.Name = "lblSoldLiters"
        Me.lblSoldLiters.Size = New System.Drawing.Size(70, 15)
        Me.lblSoldLiters.TabIndex = 12
        Me.lblSoldLiters.Text = "Sold Liters"
        '
        'soldLiterstxt
        '
        Me.soldLiterstxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(244, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.soldLiterstxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.soldLiterstxt.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        Me.soldLiterstxt.Location = New System.Drawing.Point(120, 88)
        Me.soldLiterstxt.Name = "soldLiterstxt"
        Me.soldLiterstxt.ReadOnly = True
        Me.soldLiterstxt.Size = New System.Drawing.Size(185, 24)
        Me.soldLiterstxt.TabIndex = 13
        Me.soldLiterstxt.TabStop = False
        Me.soldLiterstxt.Text = "0.00"
        Me.soldLiterstxt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'lblNotes
        '
        Me.lblNotes.AutoSize = True
        Me.lblNotes.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblNotes.Location = New System.Drawing.Point(325, 92)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(41, 15)
        Me.lblNotes.TabIndex = 14
        Me.lblNotes.Text = "Notes"
        '
        'notestxt
        '
        Me.notestxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.notestxt.Font = New System.Drawing.Font("Segoe UI", 9.5!)
        Me.notestxt.Location = New System.Drawing.Point(410, 88)
        Me.notestxt.Name = "notestxt"
        Me.notestxt.Size = New System.Drawing.Size(505, 24)
        Me.notestxt.TabIndex = 15
        '
        'GroupBox1
        '
        Me.GroupBox1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox1.BackColor = System.Drawing.Color.Transparent
        Me.GroupBox1.Controls.Add(Me.savebtn)
        Me.GroupBox1.Controls.Add(Me.clearbtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 188)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(936, 56)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'savebtn
        '
        Me.savebtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.savebtn.Location = New System.Drawing.Point(16, 15)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(105, 32)
        Me.savebtn.TabIndex = 0
        Me.savebtn.Text = "Save"
        Me.savebtn.UseVisualStyleBackColor = True
        '
        'clearbtn
        '
        Me.clearbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.clearbtn.Location = New System.Drawing.Point(130, 15)
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.Size = New System.Drawing.Size(105, 32)
        Me.clearbtn.TabIndex = 1
        Me.clearbtn.Text = "Clear"
        Me.clearbtn.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        Me.exitbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.exitbtn.Location = New System.Drawing.Point(244, 15)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(105, 32)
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
        Me.records_Gridview.Location = New System.Drawing.Point(12, 252)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(936, 310)
        Me.records_Gridview.TabIndex = 3
        '
        'PetrolStation_ZozzleMeterReadingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.WhiteSmoke
        Me.ClientSize = New System.Drawing.Size(960, 574)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.MaximizeBox = False
        Me.Name = "PetrolStation_ZozzleMeterReadingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Nozzle Meter Reading"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
