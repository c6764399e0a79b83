<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Registration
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Registration))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Reg_notxt = New System.Windows.Forms.TextBox()
        Me.registerBtn = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.licenseEndDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.motherboardsl = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.remaining_days_lbl = New System.Windows.Forms.Label()
        Me.SoftwareId_txt = New System.Windows.Forms.TextBox()
        Me.passPanel = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.cancelbtn = New System.Windows.Forms.Button()
        Me.okbtn = New System.Windows.Forms.Button()
        Me.pswrdtxt = New System.Windows.Forms.TextBox()
        Me.passPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Reg_notxt
        '
        resources.ApplyResources(Me.Reg_notxt, "Reg_notxt")
        Me.Reg_notxt.Name = "Reg_notxt"
        '
        'registerBtn
        '
        Me.registerBtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.registerBtn, "registerBtn")
        Me.registerBtn.Name = "registerBtn"
        Me.registerBtn.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'licenseEndDatePicker
        '
        resources.ApplyResources(Me.licenseEndDatePicker, "licenseEndDatePicker")
        Me.licenseEndDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.licenseEndDatePicker.Name = "licenseEndDatePicker"
        Me.licenseEndDatePicker.ShowCheckBox = True
        '
        'motherboardsl
        '
        resources.ApplyResources(Me.motherboardsl, "motherboardsl")
        Me.motherboardsl.Name = "motherboardsl"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'remaining_days_lbl
        '
        resources.ApplyResources(Me.remaining_days_lbl, "remaining_days_lbl")
        Me.remaining_days_lbl.Name = "remaining_days_lbl"
        '
        'SoftwareId_txt
        '
        resources.ApplyResources(Me.SoftwareId_txt, "SoftwareId_txt")
        Me.SoftwareId_txt.Name = "SoftwareId_txt"
        '
        'passPanel
        '
        Me.passPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.passPanel.Controls.Add(Me.Label8)
        Me.passPanel.Controls.Add(Me.cancelbtn)
        Me.passPanel.Controls.Add(Me.okbtn)
        Me.passPanel.Controls.Add(Me.pswrdtxt)
        resources.ApplyResources(Me.passPanel, "passPanel")
        Me.passPanel.Name = "passPanel"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'cancelbtn
        '
        resources.ApplyResources(Me.cancelbtn, "cancelbtn")
        Me.cancelbtn.Name = "cancelbtn"
        Me.cancelbtn.UseVisualStyleBackColor = True
        '
        'okbtn
        '
        resources.ApplyResources(Me.okbtn, "okbtn")
        Me.okbtn.Name = "okbtn"
        Me.okbtn.UseVisualStyleBackColor = True
        '
        'pswrdtxt
        '
        resources.ApplyResources(Me.pswrdtxt, "pswrdtxt")
        Me.pswrdtxt.Name = "pswrdtxt"
        '
        'Registration
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.passPanel)
        Me.Controls.Add(Me.SoftwareId_txt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.remaining_days_lbl)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.motherboardsl)
        Me.Controls.Add(Me.licenseEndDatePicker)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.registerBtn)
        Me.Controls.Add(Me.Reg_notxt)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Registration"
        Me.passPanel.ResumeLayout(False)
        Me.passPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents Reg_notxt As TextBox
    Friend WithEvents registerBtn As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Label7 As Label
    Friend WithEvents licenseEndDatePicker As DateTimePicker
    Friend WithEvents motherboardsl As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents remaining_days_lbl As Label
    Friend WithEvents SoftwareId_txt As TextBox
    Friend WithEvents passPanel As Panel
    Friend WithEvents Label8 As Label
    Friend WithEvents cancelbtn As Button
    Friend WithEvents okbtn As Button
    Friend WithEvents pswrdtxt As TextBox
End Class
