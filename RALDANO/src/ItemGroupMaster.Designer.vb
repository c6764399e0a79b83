<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ItemGroupMaster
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ItemGroupMaster))
        Me.printer_name_comb = New System.Windows.Forms.ComboBox()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.button_position = New System.Windows.Forms.ComboBox()
        Me.statuscheckbox = New System.Windows.Forms.CheckBox()
        Me.refresh_btn = New System.Windows.Forms.Button()
        Me.exitBtn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.group_name_en = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.vat_cgst_comp = New System.Windows.Forms.ComboBox()
        Me.vat_cgstPercentage = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.group_name_ar = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cesscombo = New System.Windows.Forms.ComboBox()
        Me.cessPercentage = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Igstcombo = New System.Windows.Forms.ComboBox()
        Me.IgstPercentage = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.cgstcombo = New System.Windows.Forms.ComboBox()
        Me.sgstPercentage = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.arabic_convrtr_check = New System.Windows.Forms.CheckBox()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'printer_name_comb
        '
        resources.ApplyResources(Me.printer_name_comb, "printer_name_comb")
        Me.printer_name_comb.FormattingEnabled = True
        Me.printer_name_comb.Items.AddRange(New Object() {resources.GetString("printer_name_comb.Items"), resources.GetString("printer_name_comb.Items1"), resources.GetString("printer_name_comb.Items2"), resources.GetString("printer_name_comb.Items3"), resources.GetString("printer_name_comb.Items4"), resources.GetString("printer_name_comb.Items5"), resources.GetString("printer_name_comb.Items6"), resources.GetString("printer_name_comb.Items7"), resources.GetString("printer_name_comb.Items8"), resources.GetString("printer_name_comb.Items9"), resources.GetString("printer_name_comb.Items10"), resources.GetString("printer_name_comb.Items11"), resources.GetString("printer_name_comb.Items12"), resources.GetString("printer_name_comb.Items13"), resources.GetString("printer_name_comb.Items14"), resources.GetString("printer_name_comb.Items15"), resources.GetString("printer_name_comb.Items16"), resources.GetString("printer_name_comb.Items17"), resources.GetString("printer_name_comb.Items18"), resources.GetString("printer_name_comb.Items19"), resources.GetString("printer_name_comb.Items20"), resources.GetString("printer_name_comb.Items21"), resources.GetString("printer_name_comb.Items22"), resources.GetString("printer_name_comb.Items23"), resources.GetString("printer_name_comb.Items24")})
        Me.printer_name_comb.Name = "printer_name_comb"
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Headerlabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'records_Gridview
        '
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'button_position
        '
        resources.ApplyResources(Me.button_position, "button_position")
        Me.button_position.FormattingEnabled = True
        Me.button_position.Items.AddRange(New Object() {resources.GetString("button_position.Items"), resources.GetString("button_position.Items1"), resources.GetString("button_position.Items2"), resources.GetString("button_position.Items3"), resources.GetString("button_position.Items4"), resources.GetString("button_position.Items5"), resources.GetString("button_position.Items6"), resources.GetString("button_position.Items7"), resources.GetString("button_position.Items8"), resources.GetString("button_position.Items9"), resources.GetString("button_position.Items10"), resources.GetString("button_position.Items11"), resources.GetString("button_position.Items12"), resources.GetString("button_position.Items13"), resources.GetString("button_position.Items14"), resources.GetString("button_position.Items15"), resources.GetString("button_position.Items16"), resources.GetString("button_position.Items17"), resources.GetString("button_position.Items18"), resources.GetString("button_position.Items19"), resources.GetString("button_position.Items20"), resources.GetString("button_position.Items21"), resources.GetString("button_position.Items22"), resources.GetString("button_position.Items23"), resources.GetString("button_position.Items24")})
        Me.button_position.Name = "button_position"
        '
        'statuscheckbox
        '
        resources.ApplyResources(Me.statuscheckbox, "statuscheckbox")
        Me.statuscheckbox.Checked = True
        Me.statuscheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.statuscheckbox.Name = "statuscheckbox"
        Me.statuscheckbox.UseVisualStyleBackColor = True
        '
        'refresh_btn
        '
        resources.ApplyResources(Me.refresh_btn, "refresh_btn")
        Me.refresh_btn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.refresh_btn.Name = "refresh_btn"
        Me.refresh_btn.UseVisualStyleBackColor = False
        '
        'exitBtn
        '
        resources.ApplyResources(Me.exitBtn, "exitBtn")
        Me.exitBtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitBtn.Name = "exitBtn"
        Me.exitBtn.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.refresh_btn)
        Me.GroupBox1.Controls.Add(Me.exitBtn)
        Me.GroupBox1.Controls.Add(Me.savebtn)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'group_name_en
        '
        resources.ApplyResources(Me.group_name_en, "group_name_en")
        Me.group_name_en.Name = "group_name_en"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.BackColor = System.Drawing.Color.Transparent
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'vat_cgst_comp
        '
        resources.ApplyResources(Me.vat_cgst_comp, "vat_cgst_comp")
        Me.vat_cgst_comp.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.vat_cgst_comp.FormattingEnabled = True
        Me.vat_cgst_comp.Name = "vat_cgst_comp"
        '
        'vat_cgstPercentage
        '
        resources.ApplyResources(Me.vat_cgstPercentage, "vat_cgstPercentage")
        Me.vat_cgstPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.vat_cgstPercentage.Name = "vat_cgstPercentage"
        Me.vat_cgstPercentage.ReadOnly = True
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'group_name_ar
        '
        resources.ApplyResources(Me.group_name_ar, "group_name_ar")
        Me.group_name_ar.Name = "group_name_ar"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'cesscombo
        '
        resources.ApplyResources(Me.cesscombo, "cesscombo")
        Me.cesscombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cesscombo.FormattingEnabled = True
        Me.cesscombo.Name = "cesscombo"
        '
        'cessPercentage
        '
        resources.ApplyResources(Me.cessPercentage, "cessPercentage")
        Me.cessPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cessPercentage.Name = "cessPercentage"
        Me.cessPercentage.ReadOnly = True
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.BackColor = System.Drawing.Color.Transparent
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'Igstcombo
        '
        resources.ApplyResources(Me.Igstcombo, "Igstcombo")
        Me.Igstcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Igstcombo.FormattingEnabled = True
        Me.Igstcombo.Name = "Igstcombo"
        '
        'IgstPercentage
        '
        resources.ApplyResources(Me.IgstPercentage, "IgstPercentage")
        Me.IgstPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.IgstPercentage.Name = "IgstPercentage"
        Me.IgstPercentage.ReadOnly = True
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.BackColor = System.Drawing.Color.Transparent
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Name = "Label12"
        '
        'cgstcombo
        '
        resources.ApplyResources(Me.cgstcombo, "cgstcombo")
        Me.cgstcombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cgstcombo.FormattingEnabled = True
        Me.cgstcombo.Name = "cgstcombo"
        '
        'sgstPercentage
        '
        resources.ApplyResources(Me.sgstPercentage, "sgstPercentage")
        Me.sgstPercentage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.sgstPercentage.Name = "sgstPercentage"
        Me.sgstPercentage.ReadOnly = True
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'arabic_convrtr_check
        '
        resources.ApplyResources(Me.arabic_convrtr_check, "arabic_convrtr_check")
        Me.arabic_convrtr_check.Name = "arabic_convrtr_check"
        Me.arabic_convrtr_check.UseVisualStyleBackColor = True
        '
        'ItemGroupMaster
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.arabic_convrtr_check)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.cesscombo)
        Me.Controls.Add(Me.cessPercentage)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.Igstcombo)
        Me.Controls.Add(Me.IgstPercentage)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.cgstcombo)
        Me.Controls.Add(Me.sgstPercentage)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.group_name_ar)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.vat_cgst_comp)
        Me.Controls.Add(Me.vat_cgstPercentage)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.printer_name_comb)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.button_position)
        Me.Controls.Add(Me.statuscheckbox)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.group_name_en)
        Me.Cursor = System.Windows.Forms.Cursors.Default
        Me.Name = "ItemGroupMaster"
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents printer_name_comb As ComboBox
    Friend WithEvents Headerlabel As Label
    Friend WithEvents records_Gridview As DataGridView
    Friend WithEvents Label5 As Label
    Friend WithEvents button_position As ComboBox
    Friend WithEvents statuscheckbox As CheckBox
    Friend WithEvents refresh_btn As Button
    Friend WithEvents exitBtn As Button
    Friend WithEvents savebtn As Button
    Friend WithEvents Label3 As Label
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents Label2 As Label
    Friend WithEvents group_name_en As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents vat_cgst_comp As ComboBox
    Friend WithEvents vat_cgstPercentage As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents group_name_ar As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents cesscombo As ComboBox
    Friend WithEvents cessPercentage As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label8 As Label
    Friend WithEvents Igstcombo As ComboBox
    Friend WithEvents IgstPercentage As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents Label12 As Label
    Friend WithEvents cgstcombo As ComboBox
    Friend WithEvents sgstPercentage As TextBox
    Friend WithEvents Label13 As Label
    Friend WithEvents arabic_convrtr_check As CheckBox
End Class
