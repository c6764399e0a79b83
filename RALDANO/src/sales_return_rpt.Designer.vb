<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Sales_return_rpt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Sales_return_rpt))
        Me.vat_status = New System.Windows.Forms.Label()
        Me.detailradbtn_1 = New System.Windows.Forms.RadioButton()
        Me.sumryradbtn = New System.Windows.Forms.RadioButton()
        Me.paytypecomb = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.customercomp = New System.Windows.Forms.ComboBox()
        Me.username_txt = New System.Windows.Forms.ComboBox()
        Me.Category = New System.Windows.Forms.ComboBox()
        Me.barcodetxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.productnametxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.invtypecombo = New System.Windows.Forms.ComboBox()
        Me.invnotxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.exitBtn = New Guna.UI.WinForms.GunaButton()
        Me.searchBtn = New Guna.UI.WinForms.GunaButton()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.detailradbtn_2 = New System.Windows.Forms.RadioButton()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'vat_status
        '
        resources.ApplyResources(Me.vat_status, "vat_status")
        Me.vat_status.Name = "vat_status"
        '
        'detailradbtn_1
        '
        resources.ApplyResources(Me.detailradbtn_1, "detailradbtn_1")
        Me.detailradbtn_1.Checked = True
        Me.detailradbtn_1.Name = "detailradbtn_1"
        Me.detailradbtn_1.TabStop = True
        Me.detailradbtn_1.UseVisualStyleBackColor = True
        '
        'sumryradbtn
        '
        resources.ApplyResources(Me.sumryradbtn, "sumryradbtn")
        Me.sumryradbtn.Name = "sumryradbtn"
        Me.sumryradbtn.UseVisualStyleBackColor = True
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
        'customercomp
        '
        Me.customercomp.FormattingEnabled = True
        resources.ApplyResources(Me.customercomp, "customercomp")
        Me.customercomp.Name = "customercomp"
        '
        'username_txt
        '
        Me.username_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.username_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.username_txt.FormattingEnabled = True
        resources.ApplyResources(Me.username_txt, "username_txt")
        Me.username_txt.Name = "username_txt"
        '
        'Category
        '
        Me.Category.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Category.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Category.FormattingEnabled = True
        resources.ApplyResources(Me.Category, "Category")
        Me.Category.Name = "Category"
        '
        'barcodetxt
        '
        Me.barcodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.barcodetxt, "barcodetxt")
        Me.barcodetxt.Name = "barcodetxt"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'productnametxt
        '
        Me.productnametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.productnametxt, "productnametxt")
        Me.productnametxt.Name = "productnametxt"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'invtypecombo
        '
        Me.invtypecombo.FormattingEnabled = True
        resources.ApplyResources(Me.invtypecombo, "invtypecombo")
        Me.invtypecombo.Name = "invtypecombo"
        '
        'invnotxt
        '
        Me.invnotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.invnotxt, "invnotxt")
        Me.invnotxt.Name = "invnotxt"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'fromdate
        '
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'todate
        '
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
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
        Me.detailradbtn_2.Checked = True
        Me.detailradbtn_2.Name = "detailradbtn_2"
        Me.detailradbtn_2.TabStop = True
        Me.detailradbtn_2.UseVisualStyleBackColor = True
        '
        'Sales_return_rpt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.detailradbtn_2)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.paytypecomb)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.customercomp)
        Me.Controls.Add(Me.username_txt)
        Me.Controls.Add(Me.Category)
        Me.Controls.Add(Me.barcodetxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.productnametxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.invtypecombo)
        Me.Controls.Add(Me.invnotxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.fromdate)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.todate)
        Me.Controls.Add(Me.detailradbtn_1)
        Me.Controls.Add(Me.sumryradbtn)
        Me.Controls.Add(Me.vat_status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Sales_return_rpt"
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents vat_status As Label
    Friend WithEvents detailradbtn_1 As RadioButton
    Friend WithEvents sumryradbtn As RadioButton
    Friend WithEvents paytypecomb As ComboBox
    Friend WithEvents Label8 As Label
    Friend WithEvents customercomp As ComboBox
    Friend WithEvents username_txt As ComboBox
    Friend WithEvents Category As ComboBox
    Friend WithEvents barcodetxt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents productnametxt As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents invtypecombo As ComboBox
    Friend WithEvents invnotxt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents Label9 As Label
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Panel9 As Panel
    Friend WithEvents exitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents searchBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Headerlabel As Label
    Friend WithEvents detailradbtn_2 As RadioButton
End Class
