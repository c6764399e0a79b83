<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class EmployeeDetailsFormForm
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.searchtxt = New System.Windows.Forms.TextBox()
        Me.new_btn = New System.Windows.Forms.Button()
        Me.exit_btn = New System.Windows.Forms.Button()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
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
        Me.Headerlabel.Text = "Employees"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(12, 62)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(60, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Search"
        '
        'searchtxt
        '
        Me.searchtxt.Location = New System.Drawing.Point(75, 59)
        Me.searchtxt.Name = "searchtxt"
        Me.searchtxt.Size = New System.Drawing.Size(280, 20)
        Me.searchtxt.TabIndex = 2
        '
        'new_btn
        '
        Me.new_btn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.new_btn.Location = New System.Drawing.Point(738, 52)
        Me.new_btn.Name = "new_btn"
        Me.new_btn.Size = New System.Drawing.Size(120, 34)
        Me.new_btn.TabIndex = 3
        Me.new_btn.Text = "New Employee"
        '
        'exit_btn
        '
        Me.exit_btn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.exit_btn.Location = New System.Drawing.Point(868, 52)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.Size = New System.Drawing.Size(120, 34)
        Me.exit_btn.TabIndex = 4
        Me.exit_btn.Text = "Exit"
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.records_Gridview.Location = New System.Drawing.Point(12, 96)
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(976, 452)
        Me.records_Gridview.TabIndex = 5
        '
        'EmployeeDetailsFormForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.exit_btn)
        Me.Controls.Add(Me.new_btn)
        Me.Controls.Add(Me.searchtxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "EmployeeDetailsFormForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Employees"
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents searchtxt As TextBox
    Friend WithEvents new_btn As Button
    Friend WithEvents exit_btn As Button
    Friend WithEvents records_Gridview As DataGridView
End Class
