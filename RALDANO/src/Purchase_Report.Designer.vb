<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Purchase_Report
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Purchase_Report))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.voucher_no_txt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.barcodetxt = New System.Windows.Forms.TextBox()
        Me.productnametxt = New System.Windows.Forms.TextBox()
        Me.invtypecombo = New System.Windows.Forms.ComboBox()
        Me.sumryradbtn = New System.Windows.Forms.RadioButton()
        Me.detailradbtn_1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.client_combo = New System.Windows.Forms.ComboBox()
        Me.vat_status = New System.Windows.Forms.Label()
        Me.username_txt = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.paytypecomb = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Category = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.exitBtn = New Guna.UI.WinForms.GunaButton()
        Me.searchBtn = New Guna.UI.WinForms.GunaButton()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.detailradbtn_2 = New System.Windows.Forms.RadioButton()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'From
        '
        resources.ApplyResources(Me.From, "From")
        Me.From.ForeColor = System.Drawing.Color.Black
        Me.From.Name = "From"
        '
        'fromdate
        '
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        '
        'todate
        '
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'voucher_no_txt
        '
        Me.voucher_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.voucher_no_txt, "voucher_no_txt")
        Me.voucher_no_txt.Name = "voucher_no_txt"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'barcodetxt
        '
        Me.barcodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.barcodetxt, "barcodetxt")
        Me.barcodetxt.Name = "barcodetxt"
        '
        'productnametxt
        '
        Me.productnametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.productnametxt, "productnametxt")
        Me.productnametxt.Name = "productnametxt"
        '
        'invtypecombo
        '
        Me.invtypecombo.FormattingEnabled = True
        resources.ApplyResources(Me.invtypecombo, "invtypecombo")
        Me.invtypecombo.Name = "invtypecombo"
        '
        'sumryradbtn
        '
        resources.ApplyResources(Me.sumryradbtn, "sumryradbtn")
        Me.sumryradbtn.Name = "sumryradbtn"
        Me.sumryradbtn.TabStop = True
        Me.sumryradbtn.UseVisualStyleBackColor = True
        '
        'detailradbtn_1
        '
        resources.ApplyResources(Me.detailradbtn_1, "detailradbtn_1")
        Me.detailradbtn_1.Name = "detailradbtn_1"
        Me.detailradbtn_1.TabStop = True
        Me.detailradbtn_1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'client_combo
        '
        Me.client_combo.FormattingEnabled = True
        resources.ApplyResources(Me.client_combo, "client_combo")
        Me.client_combo.Name = "client_combo"
        '
        'vat_status
        '
        resources.ApplyResources(Me.vat_status, "vat_status")
        Me.vat_status.Name = "vat_status"
        '
        'username_txt
        '
        Me.username_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.username_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.username_txt.FormattingEnabled = True
        resources.ApplyResources(Me.username_txt, "username_txt")
        Me.username_txt.Name = "username_txt"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'paytypecomb
        '
        Me.paytypecomb.FormattingEnabled = True
        resources.ApplyResources(Me.paytypecomb, "paytypecomb")
        Me.paytypecomb.Name = "paytypecomb"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'Category
        '
        Me.Category.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Category.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        resources.ApplyResources(Me.Category, "Category")
        Me.Category.FormattingEnabled = True
        Me.Category.Name = "Category"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.exitBtn)
        Me.Panel9.Controls.Add(Me.searchBtn)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'exitBtn
        '
        resources.ApplyResources(Me.exitBtn, "exitBtn")
        Me.exitBtn.AnimationHoverSpeed = 0.07!
        Me.exitBtn.AnimationSpeed = 0.03!
        Me.exitBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitBtn.BorderColor = System.Drawing.Color.Black
        Me.exitBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exitBtn.FocusedColor = System.Drawing.Color.Empty
        Me.exitBtn.ForeColor = System.Drawing.Color.White
        Me.exitBtn.Image = Nothing
        Me.exitBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exitBtn.Name = "exitBtn"
        Me.exitBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exitBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.exitBtn.OnHoverImage = Nothing
        Me.exitBtn.OnPressedColor = System.Drawing.Color.Black
        Me.exitBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'searchBtn
        '
        resources.ApplyResources(Me.searchBtn, "searchBtn")
        Me.searchBtn.AnimationHoverSpeed = 0.07!
        Me.searchBtn.AnimationSpeed = 0.03!
        Me.searchBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchBtn.BorderColor = System.Drawing.Color.Black
        Me.searchBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.searchBtn.FocusedColor = System.Drawing.Color.Empty
        Me.searchBtn.ForeColor = System.Drawing.Color.White
        Me.searchBtn.Image = Nothing
        Me.searchBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.searchBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.searchBtn.OnHoverImage = Nothing
        Me.searchBtn.OnPressedColor = System.Drawing.Color.Black
        Me.searchBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'detailradbtn_2
        '
        resources.ApplyResources(Me.detailradbtn_2, "detailradbtn_2")
        Me.detailradbtn_2.Name = "detailradbtn_2"
        Me.detailradbtn_2.TabStop = True
        Me.detailradbtn_2.UseVisualStyleBackColor = True
        '
        'Purchase_Report
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.detailradbtn_2)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Category)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.paytypecomb)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.username_txt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.vat_status)
        Me.Controls.Add(Me.client_combo)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.detailradbtn_1)
        Me.Controls.Add(Me.sumryradbtn)
        Me.Controls.Add(Me.invtypecombo)
        Me.Controls.Add(Me.productnametxt)
        Me.Controls.Add(Me.barcodetxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.voucher_no_txt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.fromdate)
        Me.Controls.Add(Me.todate)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Purchase_Report"
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents From As Label
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents voucher_no_txt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents barcodetxt As TextBox
    Friend WithEvents productnametxt As TextBox
    Friend WithEvents invtypecombo As ComboBox
    Friend WithEvents sumryradbtn As RadioButton
    Friend WithEvents detailradbtn_1 As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents client_combo As ComboBox
    Friend WithEvents vat_status As Label
    Friend WithEvents username_txt As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents paytypecomb As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents Category As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents exitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents searchBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Headerlabel As Label
    Friend WithEvents detailradbtn_2 As RadioButton
End Class
