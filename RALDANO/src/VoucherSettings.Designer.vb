<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VoucherSettings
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VoucherSettings))
        Me.GroupBox24 = New System.Windows.Forms.GroupBox()
        Me.itemsearchBy_fullRowtextbox = New System.Windows.Forms.RadioButton()
        Me.itemsearchBy_grig = New System.Windows.Forms.RadioButton()
        Me.itemsearchBy_textbox = New System.Windows.Forms.RadioButton()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.exitbtn = New Guna.UI.WinForms.GunaButton()
        Me.saveBtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.voucherType_combo = New System.Windows.Forms.ComboBox()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.GroupBox24.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox24
        '
        Me.GroupBox24.Controls.Add(Me.itemsearchBy_fullRowtextbox)
        Me.GroupBox24.Controls.Add(Me.itemsearchBy_grig)
        Me.GroupBox24.Controls.Add(Me.itemsearchBy_textbox)
        Me.GroupBox24.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox24, "GroupBox24")
        Me.GroupBox24.Name = "GroupBox24"
        Me.GroupBox24.TabStop = False
        '
        'itemsearchBy_fullRowtextbox
        '
        resources.ApplyResources(Me.itemsearchBy_fullRowtextbox, "itemsearchBy_fullRowtextbox")
        Me.itemsearchBy_fullRowtextbox.ForeColor = System.Drawing.Color.Black
        Me.itemsearchBy_fullRowtextbox.Name = "itemsearchBy_fullRowtextbox"
        Me.itemsearchBy_fullRowtextbox.UseVisualStyleBackColor = True
        '
        'itemsearchBy_grig
        '
        resources.ApplyResources(Me.itemsearchBy_grig, "itemsearchBy_grig")
        Me.itemsearchBy_grig.Checked = True
        Me.itemsearchBy_grig.ForeColor = System.Drawing.Color.Black
        Me.itemsearchBy_grig.Name = "itemsearchBy_grig"
        Me.itemsearchBy_grig.TabStop = True
        Me.itemsearchBy_grig.UseVisualStyleBackColor = True
        '
        'itemsearchBy_textbox
        '
        resources.ApplyResources(Me.itemsearchBy_textbox, "itemsearchBy_textbox")
        Me.itemsearchBy_textbox.ForeColor = System.Drawing.Color.Black
        Me.itemsearchBy_textbox.Name = "itemsearchBy_textbox"
        Me.itemsearchBy_textbox.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel7.Controls.Add(Me.exitbtn)
        Me.Panel7.Controls.Add(Me.saveBtn)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'exitbtn
        '
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.AnimationHoverSpeed = 0.07!
        Me.exitbtn.AnimationSpeed = 0.03!
        Me.exitbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitbtn.BorderColor = System.Drawing.Color.Black
        Me.exitbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exitbtn.FocusedColor = System.Drawing.Color.Empty
        Me.exitbtn.ForeColor = System.Drawing.Color.White
        Me.exitbtn.Image = Nothing
        Me.exitbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exitbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.exitbtn.OnHoverImage = Nothing
        Me.exitbtn.OnPressedColor = System.Drawing.Color.Black
        Me.exitbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'saveBtn
        '
        resources.ApplyResources(Me.saveBtn, "saveBtn")
        Me.saveBtn.AnimationHoverSpeed = 0.07!
        Me.saveBtn.AnimationSpeed = 0.03!
        Me.saveBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saveBtn.BorderColor = System.Drawing.Color.Black
        Me.saveBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.saveBtn.FocusedColor = System.Drawing.Color.Empty
        Me.saveBtn.ForeColor = System.Drawing.Color.White
        Me.saveBtn.Image = Nothing
        Me.saveBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.saveBtn.Name = "saveBtn"
        Me.saveBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saveBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.saveBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.saveBtn.OnHoverImage = Nothing
        Me.saveBtn.OnPressedColor = System.Drawing.Color.Black
        Me.saveBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.voucherType_combo)
        Me.Panel1.Controls.Add(Me.GroupBox24)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'voucherType_combo
        '
        resources.ApplyResources(Me.voucherType_combo, "voucherType_combo")
        Me.voucherType_combo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.voucherType_combo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.voucherType_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.voucherType_combo.FormattingEnabled = True
        Me.voucherType_combo.Name = "voucherType_combo"
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'VoucherSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel7)
        Me.Name = "VoucherSettings"
        Me.GroupBox24.ResumeLayout(False)
        Me.GroupBox24.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents GroupBox24 As GroupBox
    Friend WithEvents itemsearchBy_grig As RadioButton
    Friend WithEvents itemsearchBy_textbox As RadioButton
    Friend WithEvents Panel7 As Panel
    Friend WithEvents exitbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents saveBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents itemsearchBy_fullRowtextbox As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Headerlabel As Label
    Friend WithEvents voucherType_combo As ComboBox
End Class
