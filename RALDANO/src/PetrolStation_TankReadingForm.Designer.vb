<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PetrolStation_TankReadingForm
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.PanelEntry = New System.Windows.Forms.Panel()
        Me.lblTank = New System.Windows.Forms.Label()
        Me.tankCombo = New System.Windows.Forms.ComboBox()
        Me.lblDate = New System.Windows.Forms.Label()
        Me.datePicker = New System.Windows.Forms.DateTimePicker()
        Me.lblSystem = New System.Windows.Forms.Label()
        Me.systemLeveltxt = New System.Windows.Forms.TextBox()
        Me.lblDip = New System.Windows.Forms.Label()
        Me.diptxt = New System.Windows.Forms.TextBox()
        Me.lblVariance = New System.Windows.Forms.Label()
        Me.variancetxt = New System.Windows.Forms.TextBox()
        Me.lblNotes = New System.Windows.Forms.Label()
        Me.notestxt = New System.Windows.Forms.TextBox()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.clearbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.PanelEntry.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(1000, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Tank Dip Reading"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelEntry
        '
        Me.PanelEntry.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelEntry.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelEntry.Controls.Add(Me.lblTank)
        Me.PanelEntry.Controls.Add(Me.tankCombo)
        Me.PanelEntry.Controls.Add(Me.lblDate)
        Me.PanelEntry.Controls.Add(Me.datePicker)
        Me.PanelEntry.Controls.Add(Me.lblSystem)
        Me.PanelEntry.Controls.Add(Me.systemLeveltxt)
        Me.PanelEntry.Controls.Add(Me.lblDip)
        Me.PanelEntry.Controls.Add(Me.diptxt)
        Me.PanelEntry.Controls.Add(Me.lblVariance)
        Me.PanelEntry.Controls.Add(Me.variancetxt)
        Me.PanelEntry.Controls.Add(Me.lblNotes)
        Me.PanelEntry.Controls.Add(Me.notestxt)
        Me.PanelEntry.Location = New System.Drawing.Point(12, 52)
        Me.PanelEntry.Name = "PanelEntry"
        Me.PanelEntry.Size = New System.Drawing.Size(976, 124)
        Me.PanelEntry.TabIndex = 1
        '
        'lblTank
        '
        Me.lblTank.Location = New System.Drawing.Point(10, 16)
        Me.lblTank.Name = "lblTank"
        Me.lblTank.Size = New System.Drawing.Size(120, 20)
        Me.lblTank.TabIndex = 0
        Me.lblTank.Text = "Tank"
        '
        'tankCombo
        '
        Me.tankCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.tankCombo.Location = New System.Drawing.Point(135, 13)
        Me.tankCombo.Name = "tankCombo"
        Me.tankCombo.Size = New System.Drawing.Size(210, 21)
        Me.tankCombo.TabIndex = 1
        '
        'lblDate
        '
        Me.lblDate.Location = New System.Drawing.Point(370, 16)
        Me.lblDate.Name = "lblDate"
        Me.lblDate.Size = New System.Drawing.Size(120, 20)
        Me.lblDate.TabIndex = 2
        Me.lblDate.Text = "Date"
        '
        'datePicker
        '
        Me.datePicker.CustomFormat = "dd/MM/yyyy HH:mm"
        Me.datePicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.datePicker.Location = New System.Drawing.Point(495, 13)
        Me.datePicker.Name = "datePicker"
        Me.datePicker.Size = New System.Drawing.Size(170, 20)
        Me.datePicker.TabIndex = 3
        '
        'lblSystem
        '
        Me.lblSystem.Location = New System.Drawing.Point(10, 52)
        Me.lblSystem.Name = "lblSystem"
        Me.lblSystem.Size = New System.Drawing.Size(120, 20)
        Me.lblSystem.TabIndex = 4
        Me.lblSystem.Text = "System Level (L)"
        '
        'systemLeveltxt
        '
        Me.systemLeveltxt.Location = New System.Drawing.Point(135, 49)
        Me.systemLeveltxt.Name = "systemLeveltxt"
        Me.systemLeveltxt.ReadOnly = True
        Me.systemLeveltxt.Size = New System.Drawing.Size(210, 20)
        Me.systemLeveltxt.TabIndex = 5
        Me.systemLeveltxt.TabStop = False
        '
        'lblDip
        '
        Me.lblDip.Location = New System.Drawing.Point(370, 52)
        Me.lblDip.Name = "lblDip"
        Me.lblDip.Size = New System.Drawing.Size(120, 20)
        Me.lblDip.TabIndex = 6
        Me.lblDip.Text = "Physical Dip (L)"
        '
        'diptxt
        '
        Me.diptxt.Location = New System.Drawing.Point(495, 49)
        Me.diptxt.Name = "diptxt"
        Me.diptxt.Size = New System.Drawing.Size(170, 20)
        Me.diptxt.TabIndex = 7
        '
        'lblVariance
        '
        Me.lblVariance.Location = New System.Drawing.Point(690, 52)
        Me.lblVariance.Name = "lblVariance"
        Me.lblVariance.Size = New System.Drawing.Size(100, 20)
        Me.lblVariance.TabIndex = 8
        Me.lblVariance.Text = "Variance (L)"
        '
        'variancetxt
        '
        Me.variancetxt.Location = New System.Drawing.Point(795, 49)
        Me.variancetxt.Name = "variancetxt"
        Me.variancetxt.ReadOnly = True
        Me.variancetxt.Size = New System.Drawing.Size(160, 20)
        Me.variancetxt.TabIndex = 9
        Me.variancetxt.TabStop = False
        '
        'lblNotes
        '
        Me.lblNotes.Location = New System.Drawing.Point(10, 88)
        Me.lblNotes.Name = "lblNotes"
        Me.lblNotes.Size = New System.Drawing.Size(120, 20)
        Me.lblNotes.TabIndex = 10
        Me.lblNotes.Text = "Notes"
        '
        'notestxt
        '
        Me.notestxt.Location = New System.Drawing.Point(135, 85)
        Me.notestxt.MaxLength = 250
        Me.notestxt.Name = "notestxt"
        Me.notestxt.Size = New System.Drawing.Size(530, 20)
        Me.notestxt.TabIndex = 11
        '
        'savebtn
        '
        Me.savebtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.savebtn.Location = New System.Drawing.Point(653, 186)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(105, 32)
        Me.savebtn.TabIndex = 2
        Me.savebtn.Text = "Save"
        '
        'clearbtn
        '
        Me.clearbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clearbtn.Location = New System.Drawing.Point(768, 186)
        Me.clearbtn.Name = "clearbtn"
        Me.clearbtn.Size = New System.Drawing.Size(105, 32)
        Me.clearbtn.TabIndex = 3
        Me.clearbtn.Text = "New"
        '
        'exitbtn
        '
        Me.exitbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.exitbtn.Location = New System.Drawing.Point(883, 186)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(105, 32)
        Me.exitbtn.TabIndex = 4
        Me.exitbtn.Text = "Exit"
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.records_Gridview.Location = New System.Drawing.Point(12, 228)
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(976, 330)
        Me.records_Gridview.TabIndex = 5
        '
        'PetrolStation_TankReadingForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 570)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.exitbtn)
        Me.Controls.Add(Me.clearbtn)
        Me.Controls.Add(Me.savebtn)
        Me.Controls.Add(Me.PanelEntry)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "PetrolStation_TankReadingForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Tank Dip Reading"
        Me.PanelEntry.ResumeLayout(False)
        Me.PanelEntry.PerformLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents PanelEntry As Panel
    Friend WithEvents lblTank As Label
    Friend WithEvents tankCombo As ComboBox
    Friend WithEvents lblDate As Label
    Friend WithEvents datePicker As DateTimePicker
    Friend WithEvents lblSystem As Label
    Friend WithEvents systemLeveltxt As TextBox
    Friend WithEvents lblDip As Label
    Friend WithEvents diptxt As TextBox
    Friend WithEvents lblVariance As Label
    Friend WithEvents variancetxt As TextBox
    Friend WithEvents lblNotes As Label
    Friend WithEvents notestxt As TextBox
    Friend WithEvents savebtn As Button
    Friend WithEvents clearbtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents records_Gridview As DataGridView
End Class
