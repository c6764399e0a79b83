<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class updateForm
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
        Me.Button2 = New System.Windows.Forms.Button()
        Me.update_btn = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.mb_sl_no_labl = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.reg_no_lab = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Button2
        '
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Button2.Location = New System.Drawing.Point(56, 131)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(108, 23)
        Me.Button2.TabIndex = 138
        Me.Button2.Text = "Price Update"
        Me.Button2.UseVisualStyleBackColor = True
        Me.Button2.Visible = False
        '
        'update_btn
        '
        Me.update_btn.ForeColor = System.Drawing.Color.Black
        Me.update_btn.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.update_btn.Location = New System.Drawing.Point(56, 197)
        Me.update_btn.Name = "update_btn"
        Me.update_btn.Size = New System.Drawing.Size(140, 69)
        Me.update_btn.TabIndex = 137
        Me.update_btn.Text = "Table Updation"
        Me.update_btn.UseVisualStyleBackColor = True
        Me.update_btn.Visible = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.mb_sl_no_labl)
        Me.Panel1.Controls.Add(Me.Label9)
        Me.Panel1.Controls.Add(Me.reg_no_lab)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.ForeColor = System.Drawing.Color.Black
        Me.Panel1.Location = New System.Drawing.Point(56, 28)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(435, 72)
        Me.Panel1.TabIndex = 139
        Me.Panel1.Visible = False
        '
        'mb_sl_no_labl
        '
        Me.mb_sl_no_labl.AutoSize = True
        Me.mb_sl_no_labl.ForeColor = System.Drawing.Color.Black
        Me.mb_sl_no_labl.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.mb_sl_no_labl.Location = New System.Drawing.Point(108, 27)
        Me.mb_sl_no_labl.Name = "mb_sl_no_labl"
        Me.mb_sl_no_labl.Size = New System.Drawing.Size(20, 13)
        Me.mb_sl_no_labl.TabIndex = 7
        Me.mb_sl_no_labl.Text = "SL"
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label9.Location = New System.Drawing.Point(3, 27)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(75, 13)
        Me.Label9.TabIndex = 6
        Me.Label9.Text = "MB Serail No :"
        '
        'reg_no_lab
        '
        Me.reg_no_lab.AutoSize = True
        Me.reg_no_lab.ForeColor = System.Drawing.Color.Black
        Me.reg_no_lab.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.reg_no_lab.Location = New System.Drawing.Point(108, 48)
        Me.reg_no_lab.Name = "reg_no_lab"
        Me.reg_no_lab.Size = New System.Drawing.Size(44, 13)
        Me.reg_no_lab.TabIndex = 5
        Me.reg_no_lab.Text = "Reg No"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label4.Location = New System.Drawing.Point(108, 6)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 13)
        Me.Label4.TabIndex = 4
        Me.Label4.Text = "SYRETRA"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label3.Location = New System.Drawing.Point(3, 6)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(71, 13)
        Me.Label3.TabIndex = 3
        Me.Label3.Text = "Register To : "
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.ImeMode = System.Windows.Forms.ImeMode.NoControl
        Me.Label2.Location = New System.Drawing.Point(3, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(86, 13)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Registration No :"
        '
        'updateForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 450)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.update_btn)
        Me.Name = "updateForm"
        Me.Text = "updateForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Button2 As Button
    Friend WithEvents update_btn As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents mb_sl_no_labl As Label
    Friend WithEvents Label9 As Label
    Friend WithEvents reg_no_lab As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
End Class
