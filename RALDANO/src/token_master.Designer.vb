<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class token_master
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
        Me.tokenNotxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.defaultTokentxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.tokenDatetxt = New System.Windows.Forms.TextBox()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.resetbtn = New System.Windows.Forms.Button()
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
        Me.Headerlabel.Text = "Token Reset"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(30, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(150, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Current Token No"
        '
        'tokenNotxt
        '
        Me.tokenNotxt.Location = New System.Drawing.Point(190, 62)
        Me.tokenNotxt.Name = "tokenNotxt"
        Me.tokenNotxt.ReadOnly = True
        Me.tokenNotxt.Size = New System.Drawing.Size(190, 20)
        Me.tokenNotxt.TabIndex = 2
        Me.tokenNotxt.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(30, 100)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(150, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Reset To (Default Token)"
        '
        'defaultTokentxt
        '
        Me.defaultTokentxt.Location = New System.Drawing.Point(190, 97)
        Me.defaultTokentxt.Name = "defaultTokentxt"
        Me.defaultTokentxt.Size = New System.Drawing.Size(190, 20)
        Me.defaultTokentxt.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(30, 135)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(150, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Token Date"
        '
        'tokenDatetxt
        '
        Me.tokenDatetxt.Location = New System.Drawing.Point(190, 132)
        Me.tokenDatetxt.Name = "tokenDatetxt"
        Me.tokenDatetxt.ReadOnly = True
        Me.tokenDatetxt.Size = New System.Drawing.Size(190, 20)
        Me.tokenDatetxt.TabIndex = 6
        Me.tokenDatetxt.TabStop = False
        '
        'savebtn
        '
        Me.savebtn.Location = New System.Drawing.Point(30, 185)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(110, 34)
        Me.savebtn.TabIndex = 7
        Me.savebtn.Text = "Save"
        '
        'resetbtn
        '
        Me.resetbtn.Location = New System.Drawing.Point(150, 185)
        Me.resetbtn.Name = "resetbtn"
        Me.resetbtn.Size = New System.Drawing.Size(110, 34)
        Me.resetbtn.TabIndex = 8
        Me.resetbtn.Text = "Reset Now"
        '
        'exit_btn
        '
        Me.exit_btn.Location = New System.Drawing.Point(270, 185)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.Size = New System.Drawing.Size(110, 34)
        Me.exit_btn.TabIndex = 9
        Me.exit_btn.Text = "Exit"
        '
        'token_master
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(420, 245)
        Me.Controls.Add(Me.exit_btn)
        Me.Controls.Add(Me.resetbtn)
        Me.Controls.Add(Me.savebtn)
        Me.Controls.Add(Me.tokenDatetxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.defaultTokentxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.tokenNotxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Headerlabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "token_master"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Token Reset"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents tokenNotxt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents defaultTokentxt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents tokenDatetxt As TextBox
    Friend WithEvents savebtn As Button
    Friend WithEvents resetbtn As Button
    Friend WithEvents exit_btn As Button
End Class
