<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Work_schedule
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
        Me.dutyStartPicker = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dutyEndPicker = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.exit_btn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(420, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Work Schedule"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(30, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Duty Start"
        '
        'dutyStartPicker
        '
        Me.dutyStartPicker.CustomFormat = "HH:mm:ss"
        Me.dutyStartPicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dutyStartPicker.Location = New System.Drawing.Point(190, 62)
        Me.dutyStartPicker.Name = "dutyStartPicker"
        Me.dutyStartPicker.ShowUpDown = True
        Me.dutyStartPicker.Size = New System.Drawing.Size(190, 20)
        Me.dutyStartPicker.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(30, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Duty End"
        '
        'dutyEndPicker
        '
        Me.dutyEndPicker.CustomFormat = "HH:mm:ss"
        Me.dutyEndPicker.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dutyEndPicker.Location = New System.Drawing.Point(190, 97)
        Me.dutyEndPicker.Name = "dutyEndPicker"
        Me.dutyEndPicker.ShowUpDown = True
        Me.dutyEndPicker.Size = New System.Drawing.Size(190, 20)
        Me.dutyEndPicker.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(30, 130)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(350, 40)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Sales before the duty end are reported on the previous day; the token number starts again after it."
        '
        'savebtn
        '
        Me.savebtn.Location = New System.Drawing.Point(150, 185)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(110, 34)
        Me.savebtn.TabIndex = 6
        Me.savebtn.Text = "Save"
        '
        'exit_btn
        '
        Me.exit_btn.Location = New System.Drawing.Point(270, 185)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.Size = New System.Drawing.Size(110, 34)
        Me.exit_btn.TabIndex = 7
        Me.exit_btn.Text = "Exit"
        '
        'Work_schedule
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 245)
        Me.Controls.Add(Me.exit_btn)
        Me.Controls.Add(Me.savebtn)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.dutyEndPicker)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.dutyStartPicker)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Headerlabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Work_schedule"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Work Schedule"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents dutyStartPicker As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents dutyEndPicker As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents savebtn As Button
    Friend WithEvents exit_btn As Button
End Class
