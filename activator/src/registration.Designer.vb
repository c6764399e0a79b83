<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class registration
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.remaining_days_lbl = New System.Windows.Forms.Label()
        Me.motherboardsl = New System.Windows.Forms.Label()
        Me.SoftwareId_txt = New System.Windows.Forms.TextBox()
        Me.Reg_notxt = New System.Windows.Forms.TextBox()
        Me.licenseEndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.registerBtn = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(516, 57)
        Me.Panel1.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(12, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(107, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Registration"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 78)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Remaining Days"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(12, 113)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "MB SL"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(12, 150)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(61, 13)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Software Id"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(12, 190)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(50, 13)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Serial No"
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(12, 227)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(52, 13)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "End Data"
        '
        'remaining_days_lbl
        '
        Me.remaining_days_lbl.AutoSize = True
        Me.remaining_days_lbl.Location = New System.Drawing.Point(158, 78)
        Me.remaining_days_lbl.Name = "remaining_days_lbl"
        Me.remaining_days_lbl.Size = New System.Drawing.Size(96, 13)
        Me.remaining_days_lbl.TabIndex = 6
        Me.remaining_days_lbl.Text = "remaining_days_lbl"
        '
        'motherboardsl
        '
        Me.motherboardsl.AutoSize = True
        Me.motherboardsl.Location = New System.Drawing.Point(158, 113)
        Me.motherboardsl.Name = "motherboardsl"
        Me.motherboardsl.Size = New System.Drawing.Size(73, 13)
        Me.motherboardsl.TabIndex = 7
        Me.motherboardsl.Text = "motherboardsl"
        '
        'SoftwareId_txt
        '
        Me.SoftwareId_txt.Location = New System.Drawing.Point(154, 143)
        Me.SoftwareId_txt.Name = "SoftwareId_txt"
        Me.SoftwareId_txt.Size = New System.Drawing.Size(288, 20)
        Me.SoftwareId_txt.TabIndex = 8
        '
        'Reg_notxt
        '
        Me.Reg_notxt.Location = New System.Drawing.Point(154, 187)
        Me.Reg_notxt.Name = "Reg_notxt"
        Me.Reg_notxt.Size = New System.Drawing.Size(288, 20)
        Me.Reg_notxt.TabIndex = 9
        '
        'licenseEndDatePicker
        '
        Me.licenseEndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.licenseEndDatePicker.Location = New System.Drawing.Point(154, 219)
        Me.licenseEndDatePicker.Name = "licenseEndDatePicker"
        Me.licenseEndDatePicker.Size = New System.Drawing.Size(288, 20)
        Me.licenseEndDatePicker.TabIndex = 10
        '
        'registerBtn
        '
        Me.registerBtn.BackColor = System.Drawing.Color.MediumTurquoise
        Me.registerBtn.Location = New System.Drawing.Point(154, 283)
        Me.registerBtn.Name = "registerBtn"
        Me.registerBtn.Size = New System.Drawing.Size(109, 43)
        Me.registerBtn.TabIndex = 11
        Me.registerBtn.Text = "Activate"
        Me.registerBtn.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Button2.Location = New System.Drawing.Point(333, 283)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(109, 43)
        Me.Button2.TabIndex = 12
        Me.Button2.Text = "Exit"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'registration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(516, 340)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.registerBtn)
        Me.Controls.Add(Me.licenseEndDatePicker)
        Me.Controls.Add(Me.Reg_notxt)
        Me.Controls.Add(Me.SoftwareId_txt)
        Me.Controls.Add(Me.motherboardsl)
        Me.Controls.Add(Me.remaining_days_lbl)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.Name = "registration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "registration"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents remaining_days_lbl As Label
    Friend WithEvents motherboardsl As Label
    Friend WithEvents SoftwareId_txt As TextBox
    Friend WithEvents Reg_notxt As TextBox
    Friend WithEvents licenseEndDatePicker As DateTimePicker
    Friend WithEvents registerBtn As Button
    Friend WithEvents Button2 As Button
End Class
