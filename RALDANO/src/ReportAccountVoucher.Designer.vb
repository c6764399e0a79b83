<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReportAccountVoucher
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReportAccountVoucher))
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.exitBtn = New Guna.UI.WinForms.GunaButton()
        Me.searchBtn = New Guna.UI.WinForms.GunaButton()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.username_txt = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ledgercombobox = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.payment_type = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.detailradbtn = New System.Windows.Forms.RadioButton()
        Me.sumryradbtn = New System.Windows.Forms.RadioButton()
        Me.onlyVoucherRad = New System.Windows.Forms.RadioButton()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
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
        'PrintPreviewDialog1
        '
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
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
        'ledgercombobox
        '
        Me.ledgercombobox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ledgercombobox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ledgercombobox.FormattingEnabled = True
        resources.ApplyResources(Me.ledgercombobox, "ledgercombobox")
        Me.ledgercombobox.Name = "ledgercombobox"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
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
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        '
        'todate
        '
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'payment_type
        '
        Me.payment_type.FormattingEnabled = True
        resources.ApplyResources(Me.payment_type, "payment_type")
        Me.payment_type.Name = "payment_type"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'detailradbtn
        '
        resources.ApplyResources(Me.detailradbtn, "detailradbtn")
        Me.detailradbtn.Name = "detailradbtn"
        Me.detailradbtn.UseVisualStyleBackColor = True
        '
        'sumryradbtn
        '
        resources.ApplyResources(Me.sumryradbtn, "sumryradbtn")
        Me.sumryradbtn.Name = "sumryradbtn"
        Me.sumryradbtn.UseVisualStyleBackColor = True
        '
        'onlyVoucherRad
        '
        resources.ApplyResources(Me.onlyVoucherRad, "onlyVoucherRad")
        Me.onlyVoucherRad.Checked = True
        Me.onlyVoucherRad.Name = "onlyVoucherRad"
        Me.onlyVoucherRad.TabStop = True
        Me.onlyVoucherRad.UseVisualStyleBackColor = True
        '
        'ReportAccountVoucher
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.onlyVoucherRad)
        Me.Controls.Add(Me.detailradbtn)
        Me.Controls.Add(Me.sumryradbtn)
        Me.Controls.Add(Me.payment_type)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.username_txt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.ledgercombobox)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.fromdate)
        Me.Controls.Add(Me.todate)
        Me.Controls.Add(Me.Headerlabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "ReportAccountVoucher"
        Me.Panel9.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CrystalReportViewer1 As CrystalDecisions.Windows.Forms.CrystalReportViewer
    Friend WithEvents Panel9 As Panel
    Friend WithEvents exitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents searchBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents username_txt As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents ledgercombobox As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents From As Label
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents Headerlabel As Label
    Friend WithEvents payment_type As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents detailradbtn As RadioButton
    Friend WithEvents sumryradbtn As RadioButton
    Friend WithEvents onlyVoucherRad As RadioButton
End Class
