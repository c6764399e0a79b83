<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TermsAndConditionsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TermsAndConditionsForm))
        Me.Label47 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.voucherType_combo = New Guna.UI.WinForms.GunaComboBox()
        Me.line_txt10 = New System.Windows.Forms.TextBox()
        Me.line_txt9 = New System.Windows.Forms.TextBox()
        Me.line_txt8 = New System.Windows.Forms.TextBox()
        Me.line_txt7 = New System.Windows.Forms.TextBox()
        Me.line_txt6 = New System.Windows.Forms.TextBox()
        Me.line_txt5 = New System.Windows.Forms.TextBox()
        Me.line_txt4 = New System.Windows.Forms.TextBox()
        Me.line_txt3 = New System.Windows.Forms.TextBox()
        Me.line_txt2 = New System.Windows.Forms.TextBox()
        Me.line_txt1 = New System.Windows.Forms.TextBox()
        Me.Label34 = New System.Windows.Forms.Label()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Label32 = New System.Windows.Forms.Label()
        Me.Label33 = New System.Windows.Forms.Label()
        Me.Label26 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.Label24 = New System.Windows.Forms.Label()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label47
        '
        Me.Label47.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label47, "Label47")
        Me.Label47.Name = "Label47"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.voucherType_combo)
        Me.Panel1.Controls.Add(Me.line_txt10)
        Me.Panel1.Controls.Add(Me.line_txt9)
        Me.Panel1.Controls.Add(Me.line_txt8)
        Me.Panel1.Controls.Add(Me.line_txt7)
        Me.Panel1.Controls.Add(Me.line_txt6)
        Me.Panel1.Controls.Add(Me.line_txt5)
        Me.Panel1.Controls.Add(Me.line_txt4)
        Me.Panel1.Controls.Add(Me.line_txt3)
        Me.Panel1.Controls.Add(Me.line_txt2)
        Me.Panel1.Controls.Add(Me.line_txt1)
        Me.Panel1.Controls.Add(Me.Label34)
        Me.Panel1.Controls.Add(Me.Label35)
        Me.Panel1.Controls.Add(Me.Label28)
        Me.Panel1.Controls.Add(Me.Label29)
        Me.Panel1.Controls.Add(Me.Label32)
        Me.Panel1.Controls.Add(Me.Label33)
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Controls.Add(Me.Label27)
        Me.Panel1.Controls.Add(Me.Label25)
        Me.Panel1.Controls.Add(Me.Label24)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.exitbtn)
        Me.Panel2.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'voucherType_combo
        '
        resources.ApplyResources(Me.voucherType_combo, "voucherType_combo")
        Me.voucherType_combo.BackColor = System.Drawing.Color.Transparent
        Me.voucherType_combo.BaseColor = System.Drawing.Color.White
        Me.voucherType_combo.BorderColor = System.Drawing.Color.Silver
        Me.voucherType_combo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.voucherType_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.voucherType_combo.FocusedColor = System.Drawing.Color.Empty
        Me.voucherType_combo.ForeColor = System.Drawing.Color.Black
        Me.voucherType_combo.FormattingEnabled = True
        Me.voucherType_combo.Name = "voucherType_combo"
        Me.voucherType_combo.OnHoverItemBaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.voucherType_combo.OnHoverItemForeColor = System.Drawing.Color.White
        '
        'line_txt10
        '
        Me.line_txt10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt10.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt10, "line_txt10")
        Me.line_txt10.Name = "line_txt10"
        '
        'line_txt9
        '
        Me.line_txt9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt9.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt9, "line_txt9")
        Me.line_txt9.Name = "line_txt9"
        '
        'line_txt8
        '
        Me.line_txt8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt8.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt8, "line_txt8")
        Me.line_txt8.Name = "line_txt8"
        '
        'line_txt7
        '
        Me.line_txt7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt7.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt7, "line_txt7")
        Me.line_txt7.Name = "line_txt7"
        '
        'line_txt6
        '
        Me.line_txt6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt6.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt6, "line_txt6")
        Me.line_txt6.Name = "line_txt6"
        '
        'line_txt5
        '
        Me.line_txt5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt5.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt5, "line_txt5")
        Me.line_txt5.Name = "line_txt5"
        '
        'line_txt4
        '
        Me.line_txt4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt4.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt4, "line_txt4")
        Me.line_txt4.Name = "line_txt4"
        '
        'line_txt3
        '
        Me.line_txt3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt3.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt3, "line_txt3")
        Me.line_txt3.Name = "line_txt3"
        '
        'line_txt2
        '
        Me.line_txt2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt2.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt2, "line_txt2")
        Me.line_txt2.Name = "line_txt2"
        '
        'line_txt1
        '
        Me.line_txt1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.line_txt1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.line_txt1, "line_txt1")
        Me.line_txt1.Name = "line_txt1"
        '
        'Label34
        '
        resources.ApplyResources(Me.Label34, "Label34")
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Name = "Label34"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Name = "Label35"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Name = "Label28"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Name = "Label29"
        '
        'Label32
        '
        resources.ApplyResources(Me.Label32, "Label32")
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Name = "Label32"
        '
        'Label33
        '
        resources.ApplyResources(Me.Label33, "Label33")
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Name = "Label33"
        '
        'Label26
        '
        resources.ApplyResources(Me.Label26, "Label26")
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Name = "Label26"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Name = "Label27"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Name = "Label25"
        '
        'Label24
        '
        resources.ApplyResources(Me.Label24, "Label24")
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Name = "Label24"
        '
        'TermsAndConditionsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Label47)
        Me.Name = "TermsAndConditionsForm"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label47 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents line_txt10 As TextBox
    Friend WithEvents line_txt9 As TextBox
    Friend WithEvents line_txt8 As TextBox
    Friend WithEvents line_txt7 As TextBox
    Friend WithEvents line_txt6 As TextBox
    Friend WithEvents line_txt5 As TextBox
    Friend WithEvents line_txt4 As TextBox
    Friend WithEvents line_txt3 As TextBox
    Friend WithEvents line_txt2 As TextBox
    Friend WithEvents line_txt1 As TextBox
    Friend WithEvents Label34 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents Label28 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents Label32 As Label
    Friend WithEvents Label33 As Label
    Friend WithEvents Label26 As Label
    Friend WithEvents Label27 As Label
    Friend WithEvents Label25 As Label
    Friend WithEvents Label24 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents voucherType_combo As Guna.UI.WinForms.GunaComboBox
    Friend WithEvents Panel2 As Panel
    Friend WithEvents exitbtn As Button
    Friend WithEvents savebtn As Button
End Class
