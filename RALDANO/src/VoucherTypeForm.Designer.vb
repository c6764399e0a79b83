<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class VoucherTypeForm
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
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.nameEntxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.nameARtxt = New System.Windows.Forms.TextBox()
        Me.statuscheckbox = New System.Windows.Forms.CheckBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.prefixtxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lastNotxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.modelCombo = New System.Windows.Forms.ComboBox()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.clearBtn = New System.Windows.Forms.Button()
        Me.exit_btn = New System.Windows.Forms.Button()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.Panel1.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(900, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Voucher Types"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.nameEntxt)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.nameARtxt)
        Me.Panel1.Controls.Add(Me.statuscheckbox)
        Me.Panel1.Controls.Add(Me.Label3)
        Me.Panel1.Controls.Add(Me.prefixtxt)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.lastNotxt)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.modelCombo)
        Me.Panel1.Location = New System.Drawing.Point(12, 52)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(876, 96)
        Me.Panel1.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(10, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(130, 20)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Voucher Name (EN)"
        '
        'nameEntxt
        '
        Me.nameEntxt.Location = New System.Drawing.Point(145, 13)
        Me.nameEntxt.Name = "nameEntxt"
        Me.nameEntxt.Size = New System.Drawing.Size(220, 20)
        Me.nameEntxt.TabIndex = 1
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(385, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(130, 20)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Voucher Name (AR)"
        '
        'nameARtxt
        '
        Me.nameARtxt.Location = New System.Drawing.Point(520, 13)
        Me.nameARtxt.Name = "nameARtxt"
        Me.nameARtxt.Size = New System.Drawing.Size(220, 20)
        Me.nameARtxt.TabIndex = 3
        '
        'statuscheckbox
        '
        Me.statuscheckbox.Checked = True
        Me.statuscheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.statuscheckbox.Location = New System.Drawing.Point(760, 13)
        Me.statuscheckbox.Name = "statuscheckbox"
        Me.statuscheckbox.Size = New System.Drawing.Size(100, 22)
        Me.statuscheckbox.TabIndex = 4
        Me.statuscheckbox.Text = "Active"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(10, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(130, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Prefix"
        '
        'prefixtxt
        '
        Me.prefixtxt.Location = New System.Drawing.Point(145, 53)
        Me.prefixtxt.Name = "prefixtxt"
        Me.prefixtxt.Size = New System.Drawing.Size(120, 20)
        Me.prefixtxt.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(280, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(70, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Last No"
        '
        'lastNotxt
        '
        Me.lastNotxt.Location = New System.Drawing.Point(355, 53)
        Me.lastNotxt.Name = "lastNotxt"
        Me.lastNotxt.Size = New System.Drawing.Size(100, 20)
        Me.lastNotxt.TabIndex = 8
        Me.lastNotxt.Text = "0"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(475, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(70, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Based On"
        '
        'modelCombo
        '
        Me.modelCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.modelCombo.Location = New System.Drawing.Point(550, 53)
        Me.modelCombo.Name = "modelCombo"
        Me.modelCombo.Size = New System.Drawing.Size(190, 21)
        Me.modelCombo.TabIndex = 10
        '
        'savebtn
        '
        Me.savebtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.savebtn.Location = New System.Drawing.Point(553, 158)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(105, 32)
        Me.savebtn.TabIndex = 2
        Me.savebtn.Text = "Save"
        '
        'clearBtn
        '
        Me.clearBtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.clearBtn.Location = New System.Drawing.Point(668, 158)
        Me.clearBtn.Name = "clearBtn"
        Me.clearBtn.Size = New System.Drawing.Size(105, 32)
        Me.clearBtn.TabIndex = 3
        Me.clearBtn.Text = "New"
        '
        'exit_btn
        '
        Me.exit_btn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.exit_btn.Location = New System.Drawing.Point(783, 158)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.Size = New System.Drawing.Size(105, 32)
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
        Me.records_Gridview.Location = New System.Drawing.Point(12, 200)
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(876, 348)
        Me.records_Gridview.TabIndex = 5
        '
        'VoucherTypeForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.exit_btn)
        Me.Controls.Add(Me.clearBtn)
        Me.Controls.Add(Me.savebtn)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "VoucherTypeForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Voucher Types"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents nameEntxt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents nameARtxt As TextBox
    Friend WithEvents statuscheckbox As CheckBox
    Friend WithEvents Label3 As Label
    Friend WithEvents prefixtxt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents lastNotxt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents modelCombo As ComboBox
    Friend WithEvents savebtn As Button
    Friend WithEvents clearBtn As Button
    Friend WithEvents exit_btn As Button
    Friend WithEvents records_Gridview As DataGridView
End Class
