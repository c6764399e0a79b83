<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AccountsVoucherForm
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
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AccountsVoucherForm))
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.VoucherCaptionLabel = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.Label35 = New System.Windows.Forms.Label()
        Me.entryTime = New System.Windows.Forms.DateTimePicker()
        Me.entrydate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.vouchernotxt = New System.Windows.Forms.Label()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.forwardbtn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.paymentTypeCombo = New Guna.UI.WinForms.GunaComboBox()
        Me.paymentModeBalance = New System.Windows.Forms.Label()
        Me.PaymenttypeMode_label = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ProductTableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel15 = New System.Windows.Forms.Panel()
        Me.addbtn = New System.Windows.Forms.Button()
        Me.Panel14 = New System.Windows.Forms.Panel()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel12 = New System.Windows.Forms.Panel()
        Me.ledgerIdtxt = New System.Windows.Forms.TextBox()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.ledgerBalanceLabel = New System.Windows.Forms.Label()
        Me.ledgerName_Label = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.againstVoucherNumberTxt = New System.Windows.Forms.TextBox()
        Me.Label31 = New System.Windows.Forms.Label()
        Me.Label29 = New System.Windows.Forms.Label()
        Me.Panel53 = New System.Windows.Forms.Panel()
        Me.Panel37 = New System.Windows.Forms.Panel()
        Me.vat_cgst_percentage_txt = New System.Windows.Forms.ComboBox()
        Me.Panel52 = New System.Windows.Forms.Panel()
        Me.amountTxt = New System.Windows.Forms.TextBox()
        Me.Panel51 = New System.Windows.Forms.Panel()
        Me.notesTxt = New System.Windows.Forms.TextBox()
        Me.Panel39 = New System.Windows.Forms.Panel()
        Me.ledgerListcombo = New System.Windows.Forms.ComboBox()
        Me.ledger_addBtn = New System.Windows.Forms.Button()
        Me.Panel13 = New System.Windows.Forms.Panel()
        Me.totalTxt = New System.Windows.Forms.TextBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.ReceiptPrintCheckBox = New System.Windows.Forms.CheckBox()
        Me.clearBtn = New Guna.UI.WinForms.GunaButton()
        Me.printDisplaycheck = New System.Windows.Forms.CheckBox()
        Me.A4Printcheck = New System.Windows.Forms.CheckBox()
        Me.save_btn = New Guna.UI.WinForms.GunaButton()
        Me.narrationTxt = New System.Windows.Forms.RichTextBox()
        Me.exit_btn = New Guna.UI.WinForms.GunaButton()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.summaryLayout = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.creditTotalAmttxt = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.debitTotalAmttxt = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.BackgroundWorker1 = New System.ComponentModel.BackgroundWorker()
        Me.ReceiptPrinterDocument = New System.Drawing.Printing.PrintDocument()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ProductTableLayoutPanel2.SuspendLayout()
        Me.Panel15.SuspendLayout()
        Me.Panel12.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.Panel53.SuspendLayout()
        Me.Panel37.SuspendLayout()
        Me.Panel52.SuspendLayout()
        Me.Panel51.SuspendLayout()
        Me.Panel39.SuspendLayout()
        Me.Panel13.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.summaryLayout.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'VoucherCaptionLabel
        '
        Me.VoucherCaptionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VoucherCaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.VoucherCaptionLabel, "VoucherCaptionLabel")
        Me.VoucherCaptionLabel.ForeColor = System.Drawing.Color.AliceBlue
        Me.VoucherCaptionLabel.Name = "VoucherCaptionLabel"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel4
        '
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.Label35)
        Me.Panel4.Controls.Add(Me.entryTime)
        Me.Panel4.Controls.Add(Me.entrydate)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.vouchernotxt)
        Me.Panel4.Controls.Add(Me.backbtn)
        Me.Panel4.Controls.Add(Me.forwardbtn)
        Me.Panel4.Controls.Add(Me.Label2)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'Label35
        '
        resources.ApplyResources(Me.Label35, "Label35")
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Name = "Label35"
        '
        'entryTime
        '
        resources.ApplyResources(Me.entryTime, "entryTime")
        Me.entryTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.entryTime.Name = "entryTime"
        '
        'entrydate
        '
        resources.ApplyResources(Me.entrydate, "entrydate")
        Me.entrydate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.entrydate.Name = "entrydate"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'vouchernotxt
        '
        resources.ApplyResources(Me.vouchernotxt, "vouchernotxt")
        Me.vouchernotxt.ForeColor = System.Drawing.Color.Black
        Me.vouchernotxt.Name = "vouchernotxt"
        '
        'backbtn
        '
        Me.backbtn.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.backbtn, "backbtn")
        Me.backbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.backbtn.Image = My.Resources.Resources.left_arrow
        Me.backbtn.Name = "backbtn"
        Me.backbtn.UseVisualStyleBackColor = False
        '
        'forwardbtn
        '
        Me.forwardbtn.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.forwardbtn, "forwardbtn")
        Me.forwardbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.forwardbtn.Image = My.Resources.Resources.right_arrow
        Me.forwardbtn.Name = "forwardbtn"
        Me.forwardbtn.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.paymentTypeCombo)
        Me.Panel1.Controls.Add(Me.paymentModeBalance)
        Me.Panel1.Controls.Add(Me.PaymenttypeMode_label)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'paymentTypeCombo
        '
        resources.ApplyResources(Me.paymentTypeCombo, "paymentTypeCombo")
        Me.paymentTypeCombo.BackColor = System.Drawing.Color.Transparent
        Me.paymentTypeCombo.BaseColor = System.Drawing.Color.White
        Me.paymentTypeCombo.BorderColor = System.Drawing.Color.Silver
        Me.paymentTypeCombo.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.paymentTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.paymentTypeCombo.FocusedColor = System.Drawing.Color.Empty
        Me.paymentTypeCombo.ForeColor = System.Drawing.Color.Black
        Me.paymentTypeCombo.FormattingEnabled = True
        Me.paymentTypeCombo.Name = "paymentTypeCombo"
        Me.paymentTypeCombo.OnHoverItemBaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.paymentTypeCombo.OnHoverItemForeColor = System.Drawing.Color.White
        '
        'paymentModeBalance
        '
        resources.ApplyResources(Me.paymentModeBalance, "paymentModeBalance")
        Me.paymentModeBalance.ForeColor = System.Drawing.Color.Black
        Me.paymentModeBalance.Name = "paymentModeBalance"
        '
        'PaymenttypeMode_label
        '
        resources.ApplyResources(Me.PaymenttypeMode_label, "PaymenttypeMode_label")
        Me.PaymenttypeMode_label.ForeColor = System.Drawing.Color.Black
        Me.PaymenttypeMode_label.Name = "PaymenttypeMode_label"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ProductTableLayoutPanel2)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ProductTableLayoutPanel2
        '
        resources.ApplyResources(Me.ProductTableLayoutPanel2, "ProductTableLayoutPanel2")
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel15, 7, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel14, 7, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label8, 6, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label3, 5, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel12, 0, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel11, 0, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel10, 1, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label5, 2, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.againstVoucherNumberTxt, 2, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label31, 4, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Label29, 3, 0)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel53, 5, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel52, 4, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel51, 3, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel39, 1, 1)
        Me.ProductTableLayoutPanel2.Controls.Add(Me.Panel13, 6, 1)
        Me.ProductTableLayoutPanel2.Name = "ProductTableLayoutPanel2"
        '
        'Panel15
        '
        Me.Panel15.Controls.Add(Me.addbtn)
        resources.ApplyResources(Me.Panel15, "Panel15")
        Me.Panel15.Name = "Panel15"
        '
        'addbtn
        '
        resources.ApplyResources(Me.addbtn, "addbtn")
        Me.addbtn.Image = My.Resources.Resources.add3
        Me.addbtn.Name = "addbtn"
        Me.addbtn.UseVisualStyleBackColor = True
        '
        'Panel14
        '
        resources.ApplyResources(Me.Panel14, "Panel14")
        Me.Panel14.Name = "Panel14"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Name = "Label8"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'Panel12
        '
        Me.Panel12.Controls.Add(Me.ledgerIdtxt)
        resources.ApplyResources(Me.Panel12, "Panel12")
        Me.Panel12.Name = "Panel12"
        '
        'ledgerIdtxt
        '
        Me.ledgerIdtxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.ledgerIdtxt, "ledgerIdtxt")
        Me.ledgerIdtxt.Name = "ledgerIdtxt"
        '
        'Panel11
        '
        Me.Panel11.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.Panel11, "Panel11")
        Me.Panel11.Name = "Panel11"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Panel10
        '
        Me.Panel10.Controls.Add(Me.ledgerBalanceLabel)
        Me.Panel10.Controls.Add(Me.ledgerName_Label)
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.Name = "Panel10"
        '
        'ledgerBalanceLabel
        '
        resources.ApplyResources(Me.ledgerBalanceLabel, "ledgerBalanceLabel")
        Me.ledgerBalanceLabel.ForeColor = System.Drawing.Color.Black
        Me.ledgerBalanceLabel.Name = "ledgerBalanceLabel"
        '
        'ledgerName_Label
        '
        resources.ApplyResources(Me.ledgerName_Label, "ledgerName_Label")
        Me.ledgerName_Label.ForeColor = System.Drawing.Color.Black
        Me.ledgerName_Label.Name = "ledgerName_Label"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'againstVoucherNumberTxt
        '
        Me.againstVoucherNumberTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.againstVoucherNumberTxt, "againstVoucherNumberTxt")
        Me.againstVoucherNumberTxt.Name = "againstVoucherNumberTxt"
        '
        'Label31
        '
        resources.ApplyResources(Me.Label31, "Label31")
        Me.Label31.ForeColor = System.Drawing.Color.Black
        Me.Label31.Name = "Label31"
        '
        'Label29
        '
        resources.ApplyResources(Me.Label29, "Label29")
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Name = "Label29"
        '
        'Panel53
        '
        Me.Panel53.Controls.Add(Me.Panel37)
        resources.ApplyResources(Me.Panel53, "Panel53")
        Me.Panel53.Name = "Panel53"
        '
        'Panel37
        '
        Me.Panel37.Controls.Add(Me.vat_cgst_percentage_txt)
        resources.ApplyResources(Me.Panel37, "Panel37")
        Me.Panel37.Name = "Panel37"
        '
        'vat_cgst_percentage_txt
        '
        resources.ApplyResources(Me.vat_cgst_percentage_txt, "vat_cgst_percentage_txt")
        Me.vat_cgst_percentage_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.vat_cgst_percentage_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.vat_cgst_percentage_txt.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.vat_cgst_percentage_txt.DropDownWidth = 100
        Me.vat_cgst_percentage_txt.FormattingEnabled = True
        Me.vat_cgst_percentage_txt.Name = "vat_cgst_percentage_txt"
        '
        'Panel52
        '
        Me.Panel52.Controls.Add(Me.amountTxt)
        resources.ApplyResources(Me.Panel52, "Panel52")
        Me.Panel52.Name = "Panel52"
        '
        'amountTxt
        '
        Me.amountTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.amountTxt, "amountTxt")
        Me.amountTxt.Name = "amountTxt"
        '
        'Panel51
        '
        Me.Panel51.Controls.Add(Me.notesTxt)
        resources.ApplyResources(Me.Panel51, "Panel51")
        Me.Panel51.Name = "Panel51"
        '
        'notesTxt
        '
        Me.notesTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.notesTxt, "notesTxt")
        Me.notesTxt.Name = "notesTxt"
        '
        'Panel39
        '
        Me.Panel39.Controls.Add(Me.ledgerListcombo)
        Me.Panel39.Controls.Add(Me.ledger_addBtn)
        resources.ApplyResources(Me.Panel39, "Panel39")
        Me.Panel39.Name = "Panel39"
        '
        'ledgerListcombo
        '
        resources.ApplyResources(Me.ledgerListcombo, "ledgerListcombo")
        Me.ledgerListcombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ledgerListcombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ledgerListcombo.DropDownWidth = 500
        Me.ledgerListcombo.FormattingEnabled = True
        Me.ledgerListcombo.Name = "ledgerListcombo"
        '
        'ledger_addBtn
        '
        resources.ApplyResources(Me.ledger_addBtn, "ledger_addBtn")
        Me.ledger_addBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ledger_addBtn.Image = My.Resources.Resources.add5
        Me.ledger_addBtn.Name = "ledger_addBtn"
        Me.ledger_addBtn.UseVisualStyleBackColor = False
        '
        'Panel13
        '
        Me.Panel13.Controls.Add(Me.totalTxt)
        resources.ApplyResources(Me.Panel13, "Panel13")
        Me.Panel13.Name = "Panel13"
        '
        'totalTxt
        '
        Me.totalTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.totalTxt, "totalTxt")
        Me.totalTxt.Name = "totalTxt"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.TableLayoutPanel3)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.Panel8, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.Panel9, 1, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'Panel8
        '
        Me.Panel8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel8.Controls.Add(Me.ReceiptPrintCheckBox)
        Me.Panel8.Controls.Add(Me.clearBtn)
        Me.Panel8.Controls.Add(Me.printDisplaycheck)
        Me.Panel8.Controls.Add(Me.A4Printcheck)
        Me.Panel8.Controls.Add(Me.save_btn)
        Me.Panel8.Controls.Add(Me.narrationTxt)
        Me.Panel8.Controls.Add(Me.exit_btn)
        Me.Panel8.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'ReceiptPrintCheckBox
        '
        resources.ApplyResources(Me.ReceiptPrintCheckBox, "ReceiptPrintCheckBox")
        Me.ReceiptPrintCheckBox.Name = "ReceiptPrintCheckBox"
        Me.ReceiptPrintCheckBox.UseVisualStyleBackColor = True
        '
        'clearBtn
        '
        resources.ApplyResources(Me.clearBtn, "clearBtn")
        Me.clearBtn.AnimationHoverSpeed = 0.07!
        Me.clearBtn.AnimationSpeed = 0.03!
        Me.clearBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clearBtn.BorderColor = System.Drawing.Color.Black
        Me.clearBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.clearBtn.FocusedColor = System.Drawing.Color.Empty
        Me.clearBtn.ForeColor = System.Drawing.Color.White
        Me.clearBtn.Image = Nothing
        Me.clearBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.clearBtn.Name = "clearBtn"
        Me.clearBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clearBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.clearBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.clearBtn.OnHoverImage = Nothing
        Me.clearBtn.OnPressedColor = System.Drawing.Color.Black
        Me.clearBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'printDisplaycheck
        '
        resources.ApplyResources(Me.printDisplaycheck, "printDisplaycheck")
        Me.printDisplaycheck.Name = "printDisplaycheck"
        Me.printDisplaycheck.UseVisualStyleBackColor = True
        '
        'A4Printcheck
        '
        resources.ApplyResources(Me.A4Printcheck, "A4Printcheck")
        Me.A4Printcheck.Name = "A4Printcheck"
        Me.A4Printcheck.UseVisualStyleBackColor = True
        '
        'save_btn
        '
        resources.ApplyResources(Me.save_btn, "save_btn")
        Me.save_btn.AnimationHoverSpeed = 0.07!
        Me.save_btn.AnimationSpeed = 0.03!
        Me.save_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.save_btn.BorderColor = System.Drawing.Color.Black
        Me.save_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.save_btn.FocusedColor = System.Drawing.Color.Empty
        Me.save_btn.ForeColor = System.Drawing.Color.White
        Me.save_btn.Image = Nothing
        Me.save_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.save_btn.Name = "save_btn"
        Me.save_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.save_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.save_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.save_btn.OnHoverImage = Nothing
        Me.save_btn.OnPressedColor = System.Drawing.Color.Black
        Me.save_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'narrationTxt
        '
        resources.ApplyResources(Me.narrationTxt, "narrationTxt")
        Me.narrationTxt.Name = "narrationTxt"
        '
        'exit_btn
        '
        resources.ApplyResources(Me.exit_btn, "exit_btn")
        Me.exit_btn.AnimationHoverSpeed = 0.07!
        Me.exit_btn.AnimationSpeed = 0.03!
        Me.exit_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit_btn.BorderColor = System.Drawing.Color.Black
        Me.exit_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exit_btn.FocusedColor = System.Drawing.Color.Empty
        Me.exit_btn.ForeColor = System.Drawing.Color.White
        Me.exit_btn.Image = Nothing
        Me.exit_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exit_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.exit_btn.OnHoverImage = Nothing
        Me.exit_btn.OnPressedColor = System.Drawing.Color.Black
        Me.exit_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Panel9
        '
        Me.Panel9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel9.Controls.Add(Me.summaryLayout)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'summaryLayout
        '
        resources.ApplyResources(Me.summaryLayout, "summaryLayout")
        Me.summaryLayout.Controls.Add(Me.Panel7, 0, 1)
        Me.summaryLayout.Controls.Add(Me.Panel6, 0, 0)
        Me.summaryLayout.Name = "summaryLayout"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.creditTotalAmttxt)
        Me.Panel7.Controls.Add(Me.Label10)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'creditTotalAmttxt
        '
        resources.ApplyResources(Me.creditTotalAmttxt, "creditTotalAmttxt")
        Me.creditTotalAmttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.creditTotalAmttxt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.creditTotalAmttxt.ForeColor = System.Drawing.Color.Yellow
        Me.creditTotalAmttxt.Name = "creditTotalAmttxt"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.debitTotalAmttxt)
        Me.Panel6.Controls.Add(Me.Label7)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'debitTotalAmttxt
        '
        resources.ApplyResources(Me.debitTotalAmttxt, "debitTotalAmttxt")
        Me.debitTotalAmttxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.debitTotalAmttxt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.debitTotalAmttxt.ForeColor = System.Drawing.Color.Yellow
        Me.debitTotalAmttxt.Name = "debitTotalAmttxt"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.records_Gridview)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.records_Gridview.RowTemplate.Height = 30
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.records_Gridview.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.ThemeStyle.HeaderStyle.Height = 40
        Me.records_Gridview.ThemeStyle.ReadOnly = False
        Me.records_Gridview.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.Black
        Me.records_Gridview.ThemeStyle.RowsStyle.Height = 30
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'Timer1
        '
        '
        'PrintDocument1
        '
        '
        'PrintPreviewDialog1
        '
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'BackgroundWorker1
        '
        '
        'ReceiptPrinterDocument
        '
        '
        'AccountsVoucherForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.VoucherCaptionLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "AccountsVoucherForm"
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.ProductTableLayoutPanel2.ResumeLayout(False)
        Me.ProductTableLayoutPanel2.PerformLayout()
        Me.Panel15.ResumeLayout(False)
        Me.Panel12.ResumeLayout(False)
        Me.Panel12.PerformLayout()
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.Panel53.ResumeLayout(False)
        Me.Panel37.ResumeLayout(False)
        Me.Panel52.ResumeLayout(False)
        Me.Panel52.PerformLayout()
        Me.Panel51.ResumeLayout(False)
        Me.Panel51.PerformLayout()
        Me.Panel39.ResumeLayout(False)
        Me.Panel13.ResumeLayout(False)
        Me.Panel13.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.summaryLayout.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents VoucherCaptionLabel As Label
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents vouchernotxt As Label
    Friend WithEvents backbtn As Button
    Friend WithEvents forwardbtn As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label35 As Label
    Friend WithEvents entryTime As DateTimePicker
    Friend WithEvents entrydate As DateTimePicker
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents paymentModeBalance As Label
    Friend WithEvents PaymenttypeMode_label As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents ProductTableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents Label31 As Label
    Friend WithEvents Label29 As Label
    Friend WithEvents ledgerName_Label As Label
    Friend WithEvents Panel53 As Panel
    Friend WithEvents Panel37 As Panel
    Friend WithEvents Panel52 As Panel
    Friend WithEvents amountTxt As TextBox
    Friend WithEvents Panel51 As Panel
    Friend WithEvents notesTxt As TextBox
    Friend WithEvents Panel39 As Panel
    Friend WithEvents ledger_addBtn As Button
    Friend WithEvents Label5 As Label
    Friend WithEvents againstVoucherNumberTxt As TextBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents narrationTxt As RichTextBox
    Friend WithEvents Panel5 As Panel
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents Label6 As Label
    Friend WithEvents summaryLayout As TableLayoutPanel
    Friend WithEvents save_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents exit_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Label7 As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents debitTotalAmttxt As Label
    Friend WithEvents TableLayoutPanel3 As TableLayoutPanel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents creditTotalAmttxt As Label
    Friend WithEvents Label10 As Label
    Friend WithEvents Timer1 As Timer
    Friend WithEvents Panel10 As Panel
    Friend WithEvents ledgerBalanceLabel As Label
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents printDisplaycheck As CheckBox
    Friend WithEvents A4Printcheck As CheckBox
    Friend WithEvents paymentTypeCombo As Guna.UI.WinForms.GunaComboBox
    Friend WithEvents Panel12 As Panel
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Label1 As Label
    Friend WithEvents ledgerListcombo As ComboBox
    Friend WithEvents ledgerIdtxt As TextBox
    Friend WithEvents clearBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label8 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel15 As Panel
    Friend WithEvents addbtn As Button
    Friend WithEvents Panel14 As Panel
    Friend WithEvents vat_cgst_percentage_txt As ComboBox
    Friend WithEvents Panel13 As Panel
    Friend WithEvents totalTxt As TextBox
    Friend WithEvents ReceiptPrintCheckBox As CheckBox
    Friend WithEvents ReceiptPrinterDocument As Printing.PrintDocument
End Class
