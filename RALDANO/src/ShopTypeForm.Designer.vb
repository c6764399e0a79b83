<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ShopTypeForm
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
        Me.shopTypeCombo = New System.Windows.Forms.ComboBox()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.exit_btn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(400, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Shop Type"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(30, 72)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(110, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Shop Type"
        '
        'shopTypeCombo
        '
        Me.shopTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.shopTypeCombo.Location = New System.Drawing.Point(150, 69)
        Me.shopTypeCombo.Name = "shopTypeCombo"
        Me.shopTypeCombo.Size = New System.Drawing.Size(210, 21)
        Me.shopTypeCombo.TabIndex = 2
        '
        'savebtn
        '
        Me.savebtn.Location = New System.Drawing.Point(130, 120)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(110, 34)
        Me.savebtn.TabIndex = 3
        Me.savebtn.Text = "Save"
        '
        'exit_btn
        '
        Me.exit_btn.Location = New System.Drawing.Point(250, 120)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.Size = New System.Drawing.Size(110, 34)
        Me.exit_btn.TabIndex = 4
        Me.exit_btn.Text = "Exit"
        '
        'ShopTypeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(400, 180)
        Me.Controls.Add(Me.exit_btn)
        Me.Controls.Add(Me.savebtn)
        Me.Controls.Add(Me.shopTypeCombo)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Headerlabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ShopTypeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Shop Type"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents shopTypeCombo As ComboBox
    Friend WithEvents savebtn As Button
    Friend WithEvents exit_btn As Button
End Class
