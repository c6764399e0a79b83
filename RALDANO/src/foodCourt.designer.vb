Partial Class foodCourt
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foodCourt))
        Me.order_edit_labl = New System.Windows.Forms.Label()
        Me.report_date = New System.Windows.Forms.DateTimePicker()
        Me.vat_status = New System.Windows.Forms.Label()
        Me.Editing_Label = New System.Windows.Forms.Label()
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.VoucherCaptionLabel = New System.Windows.Forms.Label()
        Me.zatcaStatusCodeLabel = New System.Windows.Forms.Label()
        Me.zatcaStatusLabel = New System.Windows.Forms.Label()
        Me.mainTableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.itemPanel = New Guna.UI.WinForms.GunaLinePanel()
        Me.GunaElipsePanel1 = New Guna.UI.WinForms.GunaElipsePanel()
        Me.GunaLinePanel8 = New Guna.UI.WinForms.GunaLinePanel()
        Me.pass_cancel_btn = New Guna.UI.WinForms.GunaButton()
        Me.pass_ok_btn = New Guna.UI.WinForms.GunaButton()
        Me.Label21 = New System.Windows.Forms.Label()
        Me.password_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.TableLayoutPanel3 = New System.Windows.Forms.TableLayoutPanel()
        Me.NumberPadPanel = New Guna.UI.WinForms.GunaLinePanel()
        Me.priceBtn = New Guna.UI.WinForms.GunaButton()
        Me.No_2_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_back_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_point_btn = New Guna.UI.WinForms.GunaButton()
        Me.amt_mode_btn = New Guna.UI.WinForms.GunaButton()
        Me.qty_mode_btn = New Guna.UI.WinForms.GunaButton()
        Me.value_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.No_9_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_8_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_7_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_6_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_5_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_4_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_3_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_1_btn = New Guna.UI.WinForms.GunaButton()
        Me.No_0_btn = New Guna.UI.WinForms.GunaButton()
        Me.SummaryPanel = New Guna.UI.WinForms.GunaLinePanel()
        Me.tokenLabel = New System.Windows.Forms.Label()
        Me.token_no = New System.Windows.Forms.Label()
        Me.table_no_lable = New System.Windows.Forms.Label()
        Me.tableLabel = New System.Windows.Forms.Label()
        Me.tot_qty_lbl = New System.Windows.Forms.Label()
        Me.total_item = New System.Windows.Forms.Label()
        Me.net_amt_label = New System.Windows.Forms.Label()
        Me.totalitemLable = New System.Windows.Forms.Label()
        Me.totalqtyLable = New System.Windows.Forms.Label()
        Me.grossamtLabel = New System.Windows.Forms.Label()
        Me.disc_from_gross_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.taxamtLabel = New System.Windows.Forms.Label()
        Me.vattext = New Guna.UI.WinForms.GunaTextBox()
        Me.SubTotal_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.subtotalLabel = New System.Windows.Forms.Label()
        Me.netamtLabel = New System.Windows.Forms.Label()
        Me.gross_amt = New Guna.UI.WinForms.GunaTextBox()
        Me.disc_from_net_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.discountlabel = New System.Windows.Forms.Label()
        Me.SideButtonFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.GunaLinePanel1 = New Guna.UI.WinForms.GunaLinePanel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.walk_in_client_radio_button = New System.Windows.Forms.RadioButton()
        Me.client_ledger_radio_button = New System.Windows.Forms.RadioButton()
        Me.invoicenotxt = New System.Windows.Forms.Label()
        Me.clientSearchbtn = New System.Windows.Forms.Button()
        Me.new_customer_btn = New System.Windows.Forms.Button()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ClientDetails = New System.Windows.Forms.RichTextBox()
        Me.client_combobox = New System.Windows.Forms.ComboBox()
        Me.edit = New System.Windows.Forms.Button()
        Me.client_balance_txt = New System.Windows.Forms.Label()
        Me.forwardbtn = New System.Windows.Forms.Button()
        Me.backbtn = New System.Windows.Forms.Button()
        Me.entryTime = New System.Windows.Forms.DateTimePicker()
        Me.entrydate = New System.Windows.Forms.DateTimePicker()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.CartPanel = New System.Windows.Forms.Panel()
        Me.GunaLinePanel4 = New Guna.UI.WinForms.GunaLinePanel()
        Me.NotesBtn = New System.Windows.Forms.Button()
        Me.save_pdf_check = New System.Windows.Forms.CheckBox()
        Me.FlowLayoutPanel1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.online_btn = New System.Windows.Forms.Button()
        Me.dine_in_btn = New System.Windows.Forms.Button()
        Me.Delivery_btn = New System.Windows.Forms.Button()
        Me.Parcel_btn = New System.Windows.Forms.Button()
        Me.refresh_btn = New Guna.UI.WinForms.GunaButton()
        Me.exit_btn = New Guna.UI.WinForms.GunaButton()
        Me.holdbtn = New Guna.UI.WinForms.GunaButton()
        Me.recallbtn = New Guna.UI.WinForms.GunaButton()
        Me.table_sel_btn = New System.Windows.Forms.Button()
        Me.order_recall_btn = New System.Windows.Forms.Button()
        Me.kot_btn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.A4_check = New System.Windows.Forms.CheckBox()
        Me.Printcheck = New System.Windows.Forms.CheckBox()
        Me.origin_invoice_no = New System.Windows.Forms.TextBox()
        Me.origin_voucher_label = New System.Windows.Forms.Label()
        Me.SMScheck_box = New System.Windows.Forms.CheckBox()
        Me.NotesPanel = New System.Windows.Forms.Panel()
        Me.NotesLabl = New System.Windows.Forms.Label()
        Me.Notescancelbtn = New Guna.UI.WinForms.GunaButton()
        Me.NotesOkbtn = New Guna.UI.WinForms.GunaButton()
        Me.notes_richtext = New System.Windows.Forms.RichTextBox()
        Me.VoucherSerachPanel = New System.Windows.Forms.Panel()
        Me.invalid_number_labl = New System.Windows.Forms.Label()
        Me.Okbtnpanel = New System.Windows.Forms.Button()
        Me.Exitpanel = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Edittxt = New System.Windows.Forms.TextBox()
        Me.Ksa_Sample_1 = New System.Drawing.Printing.PrintDocument()
        Me.Ksa_kitchen_sample_1 = New System.Drawing.Printing.PrintDocument()
        Me.mainTableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.itemPanel.SuspendLayout()
        Me.GunaLinePanel8.SuspendLayout()
        Me.TableLayoutPanel3.SuspendLayout()
        Me.NumberPadPanel.SuspendLayout()
        Me.SummaryPanel.SuspendLayout()
        Me.GunaLinePanel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GunaLinePanel4.SuspendLayout()
        Me.FlowLayoutPanel1.SuspendLayout()
        Me.NotesPanel.SuspendLayout()
        Me.VoucherSerachPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'order_edit_labl
        '
        resources.ApplyResources(Me.order_edit_labl, "order_edit_labl")
        Me.order_edit_labl.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.order_edit_labl.Name = "order_edit_labl"
        '
        'report_date
        '
        resources.ApplyResources(Me.report_date, "report_date")
        Me.report_date.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.report_date.Name = "report_date"
        '
        'vat_status
        '
        resources.ApplyResources(Me.vat_status, "vat_status")
        Me.vat_status.Name = "vat_status"
        '
        'Editing_Label
        '
        resources.ApplyResources(Me.Editing_Label, "Editing_Label")
        Me.Editing_Label.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Editing_Label.ForeColor = System.Drawing.Color.White
        Me.Editing_Label.Name = "Editing_Label"
        '
        'Timer1
        '
        '
        'VoucherCaptionLabel
        '
        Me.VoucherCaptionLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.VoucherCaptionLabel.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.VoucherCaptionLabel, "VoucherCaptionLabel")
        Me.VoucherCaptionLabel.ForeColor = System.Drawing.Color.AliceBlue
        Me.VoucherCaptionLabel.Name = "VoucherCaptionLabel"
        '
        'zatcaStatusCodeLabel
        '
        resources.ApplyResources(Me.zatcaStatusCodeLabel, "zatcaStatusCodeLabel")
        Me.zatcaStatusCodeLabel.BackColor = System.Drawing.Color.Green
        Me.zatcaStatusCodeLabel.ForeColor = System.Drawing.Color.White
        Me.zatcaStatusCodeLabel.Name = "zatcaStatusCodeLabel"
        '
        'zatcaStatusLabel
        '
        resources.ApplyResources(Me.zatcaStatusLabel, "zatcaStatusLabel")
        Me.zatcaStatusLabel.BackColor = System.Drawing.Color.Green
        Me.zatcaStatusLabel.ForeColor = System.Drawing.Color.White
        Me.zatcaStatusLabel.Name = "zatcaStatusLabel"
        '
        'mainTableLayoutPanel1
        '
        resources.ApplyResources(Me.mainTableLayoutPanel1, "mainTableLayoutPanel1")
        Me.mainTableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.mainTableLayoutPanel1.Controls.Add(Me.SideButtonFlowLayoutPanel, 0, 0)
        Me.mainTableLayoutPanel1.Controls.Add(Me.GunaLinePanel1, 2, 0)
        Me.mainTableLayoutPanel1.Controls.Add(Me.GunaLinePanel4, 3, 0)
        Me.mainTableLayoutPanel1.Name = "mainTableLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel3, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.itemPanel, 0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'itemPanel
        '
        resources.ApplyResources(Me.itemPanel, "itemPanel")
        Me.itemPanel.BackColor = System.Drawing.Color.Transparent
        Me.itemPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.itemPanel.Controls.Add(Me.GunaElipsePanel1)
        Me.itemPanel.Controls.Add(Me.GunaLinePanel8)
        Me.itemPanel.LineColor = System.Drawing.Color.Transparent
        Me.itemPanel.LineRight = 1
        Me.itemPanel.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.itemPanel.Name = "itemPanel"
        '
        'GunaElipsePanel1
        '
        Me.GunaElipsePanel1.BackColor = System.Drawing.Color.Transparent
        Me.GunaElipsePanel1.BaseColor = System.Drawing.Color.White
        resources.ApplyResources(Me.GunaElipsePanel1, "GunaElipsePanel1")
        Me.GunaElipsePanel1.Name = "GunaElipsePanel1"
        '
        'GunaLinePanel8
        '
        Me.GunaLinePanel8.BackColor = System.Drawing.Color.White
        Me.GunaLinePanel8.Controls.Add(Me.pass_cancel_btn)
        Me.GunaLinePanel8.Controls.Add(Me.pass_ok_btn)
        Me.GunaLinePanel8.Controls.Add(Me.Label21)
        Me.GunaLinePanel8.Controls.Add(Me.password_txt)
        Me.GunaLinePanel8.LineBottom = 1
        Me.GunaLinePanel8.LineColor = System.Drawing.Color.IndianRed
        Me.GunaLinePanel8.LineLeft = 1
        Me.GunaLinePanel8.LineRight = 1
        Me.GunaLinePanel8.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel8.LineTop = 1
        resources.ApplyResources(Me.GunaLinePanel8, "GunaLinePanel8")
        Me.GunaLinePanel8.Name = "GunaLinePanel8"
        '
        'pass_cancel_btn
        '
        Me.pass_cancel_btn.AnimationHoverSpeed = 0.07!
        Me.pass_cancel_btn.AnimationSpeed = 0.03!
        Me.pass_cancel_btn.BackColor = System.Drawing.Color.Transparent
        Me.pass_cancel_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pass_cancel_btn.BorderColor = System.Drawing.Color.Black
        Me.pass_cancel_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.pass_cancel_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.pass_cancel_btn, "pass_cancel_btn")
        Me.pass_cancel_btn.ForeColor = System.Drawing.Color.White
        Me.pass_cancel_btn.Image = Nothing
        Me.pass_cancel_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.pass_cancel_btn.Name = "pass_cancel_btn"
        Me.pass_cancel_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pass_cancel_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.pass_cancel_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.pass_cancel_btn.OnHoverImage = Nothing
        Me.pass_cancel_btn.OnPressedColor = System.Drawing.Color.Black
        Me.pass_cancel_btn.Radius = 15
        '
        'pass_ok_btn
        '
        Me.pass_ok_btn.AnimationHoverSpeed = 0.07!
        Me.pass_ok_btn.AnimationSpeed = 0.03!
        Me.pass_ok_btn.BackColor = System.Drawing.Color.Transparent
        Me.pass_ok_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pass_ok_btn.BorderColor = System.Drawing.Color.Black
        Me.pass_ok_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.pass_ok_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.pass_ok_btn, "pass_ok_btn")
        Me.pass_ok_btn.ForeColor = System.Drawing.Color.White
        Me.pass_ok_btn.Image = Nothing
        Me.pass_ok_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.pass_ok_btn.Name = "pass_ok_btn"
        Me.pass_ok_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.pass_ok_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.pass_ok_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.pass_ok_btn.OnHoverImage = Nothing
        Me.pass_ok_btn.OnPressedColor = System.Drawing.Color.Black
        Me.pass_ok_btn.Radius = 15
        '
        'Label21
        '
        resources.ApplyResources(Me.Label21, "Label21")
        Me.Label21.Name = "Label21"
        '
        'password_txt
        '
        Me.password_txt.BaseColor = System.Drawing.Color.White
        Me.password_txt.BorderColor = System.Drawing.Color.Silver
        Me.password_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.password_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.password_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.password_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.password_txt, "password_txt")
        Me.password_txt.Name = "password_txt"
        Me.password_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.password_txt.SelectedText = ""
        '
        'TableLayoutPanel3
        '
        resources.ApplyResources(Me.TableLayoutPanel3, "TableLayoutPanel3")
        Me.TableLayoutPanel3.Controls.Add(Me.NumberPadPanel, 0, 0)
        Me.TableLayoutPanel3.Controls.Add(Me.SummaryPanel, 1, 0)
        Me.TableLayoutPanel3.Name = "TableLayoutPanel3"
        '
        'NumberPadPanel
        '
        Me.NumberPadPanel.BackColor = System.Drawing.Color.WhiteSmoke
        Me.NumberPadPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.NumberPadPanel.Controls.Add(Me.priceBtn)
        Me.NumberPadPanel.Controls.Add(Me.No_2_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_back_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_point_btn)
        Me.NumberPadPanel.Controls.Add(Me.amt_mode_btn)
        Me.NumberPadPanel.Controls.Add(Me.qty_mode_btn)
        Me.NumberPadPanel.Controls.Add(Me.value_txt)
        Me.NumberPadPanel.Controls.Add(Me.No_9_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_8_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_7_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_6_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_5_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_4_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_3_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_1_btn)
        Me.NumberPadPanel.Controls.Add(Me.No_0_btn)
        resources.ApplyResources(Me.NumberPadPanel, "NumberPadPanel")
        Me.NumberPadPanel.LineColor = System.Drawing.Color.Black
        Me.NumberPadPanel.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.NumberPadPanel.Name = "NumberPadPanel"
        '
        'priceBtn
        '
        Me.priceBtn.AnimationHoverSpeed = 0.07!
        Me.priceBtn.AnimationSpeed = 0.03!
        Me.priceBtn.BaseColor = System.Drawing.Color.CornflowerBlue
        Me.priceBtn.BorderColor = System.Drawing.Color.Black
        Me.priceBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.priceBtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.priceBtn, "priceBtn")
        Me.priceBtn.ForeColor = System.Drawing.Color.White
        Me.priceBtn.Image = Nothing
        Me.priceBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.priceBtn.Name = "priceBtn"
        Me.priceBtn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.priceBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.priceBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.priceBtn.OnHoverImage = Nothing
        Me.priceBtn.OnPressedColor = System.Drawing.Color.Black
        Me.priceBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_2_btn
        '
        Me.No_2_btn.AnimationHoverSpeed = 0.07!
        Me.No_2_btn.AnimationSpeed = 0.03!
        Me.No_2_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_2_btn.BorderColor = System.Drawing.Color.Black
        Me.No_2_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_2_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_2_btn, "No_2_btn")
        Me.No_2_btn.ForeColor = System.Drawing.Color.White
        Me.No_2_btn.Image = Nothing
        Me.No_2_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_2_btn.Name = "No_2_btn"
        Me.No_2_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_2_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_2_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_2_btn.OnHoverImage = Nothing
        Me.No_2_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_2_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_back_btn
        '
        Me.No_back_btn.AnimationHoverSpeed = 0.07!
        Me.No_back_btn.AnimationSpeed = 0.03!
        Me.No_back_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_back_btn.BorderColor = System.Drawing.Color.Black
        Me.No_back_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_back_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_back_btn, "No_back_btn")
        Me.No_back_btn.ForeColor = System.Drawing.Color.White
        Me.No_back_btn.Image = Nothing
        Me.No_back_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_back_btn.Name = "No_back_btn"
        Me.No_back_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_back_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_back_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_back_btn.OnHoverImage = Nothing
        Me.No_back_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_back_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_point_btn
        '
        Me.No_point_btn.AnimationHoverSpeed = 0.07!
        Me.No_point_btn.AnimationSpeed = 0.03!
        Me.No_point_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_point_btn.BorderColor = System.Drawing.Color.Black
        Me.No_point_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_point_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_point_btn, "No_point_btn")
        Me.No_point_btn.ForeColor = System.Drawing.Color.White
        Me.No_point_btn.Image = Nothing
        Me.No_point_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_point_btn.Name = "No_point_btn"
        Me.No_point_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_point_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_point_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_point_btn.OnHoverImage = Nothing
        Me.No_point_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_point_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'amt_mode_btn
        '
        Me.amt_mode_btn.AnimationHoverSpeed = 0.07!
        Me.amt_mode_btn.AnimationSpeed = 0.03!
        Me.amt_mode_btn.BaseColor = System.Drawing.Color.CornflowerBlue
        Me.amt_mode_btn.BorderColor = System.Drawing.Color.Black
        Me.amt_mode_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.amt_mode_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.amt_mode_btn, "amt_mode_btn")
        Me.amt_mode_btn.ForeColor = System.Drawing.Color.White
        Me.amt_mode_btn.Image = Nothing
        Me.amt_mode_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.amt_mode_btn.Name = "amt_mode_btn"
        Me.amt_mode_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.amt_mode_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.amt_mode_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.amt_mode_btn.OnHoverImage = Nothing
        Me.amt_mode_btn.OnPressedColor = System.Drawing.Color.Black
        Me.amt_mode_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'qty_mode_btn
        '
        Me.qty_mode_btn.AnimationHoverSpeed = 0.07!
        Me.qty_mode_btn.AnimationSpeed = 0.03!
        Me.qty_mode_btn.BaseColor = System.Drawing.Color.CornflowerBlue
        Me.qty_mode_btn.BorderColor = System.Drawing.Color.Black
        Me.qty_mode_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.qty_mode_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.qty_mode_btn, "qty_mode_btn")
        Me.qty_mode_btn.ForeColor = System.Drawing.Color.White
        Me.qty_mode_btn.Image = Nothing
        Me.qty_mode_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.qty_mode_btn.Name = "qty_mode_btn"
        Me.qty_mode_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.qty_mode_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.qty_mode_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.qty_mode_btn.OnHoverImage = Nothing
        Me.qty_mode_btn.OnPressedColor = System.Drawing.Color.Black
        Me.qty_mode_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'value_txt
        '
        Me.value_txt.BackColor = System.Drawing.Color.Transparent
        Me.value_txt.BaseColor = System.Drawing.Color.White
        Me.value_txt.BorderColor = System.Drawing.Color.Silver
        Me.value_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.value_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.value_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.value_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.value_txt, "value_txt")
        Me.value_txt.Name = "value_txt"
        Me.value_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.value_txt.SelectedText = ""
        Me.value_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_9_btn
        '
        Me.No_9_btn.AnimationHoverSpeed = 0.07!
        Me.No_9_btn.AnimationSpeed = 0.03!
        Me.No_9_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_9_btn.BorderColor = System.Drawing.Color.Black
        Me.No_9_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_9_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_9_btn, "No_9_btn")
        Me.No_9_btn.ForeColor = System.Drawing.Color.White
        Me.No_9_btn.Image = Nothing
        Me.No_9_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_9_btn.Name = "No_9_btn"
        Me.No_9_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_9_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_9_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_9_btn.OnHoverImage = Nothing
        Me.No_9_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_9_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_8_btn
        '
        Me.No_8_btn.AnimationHoverSpeed = 0.07!
        Me.No_8_btn.AnimationSpeed = 0.03!
        Me.No_8_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_8_btn.BorderColor = System.Drawing.Color.Black
        Me.No_8_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_8_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_8_btn, "No_8_btn")
        Me.No_8_btn.ForeColor = System.Drawing.Color.White
        Me.No_8_btn.Image = Nothing
        Me.No_8_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_8_btn.Name = "No_8_btn"
        Me.No_8_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_8_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_8_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_8_btn.OnHoverImage = Nothing
        Me.No_8_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_8_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_7_btn
        '
        Me.No_7_btn.AnimationHoverSpeed = 0.07!
        Me.No_7_btn.AnimationSpeed = 0.03!
        Me.No_7_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_7_btn.BorderColor = System.Drawing.Color.Black
        Me.No_7_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_7_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_7_btn, "No_7_btn")
        Me.No_7_btn.ForeColor = System.Drawing.Color.White
        Me.No_7_btn.Image = Nothing
        Me.No_7_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_7_btn.Name = "No_7_btn"
        Me.No_7_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_7_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_7_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_7_btn.OnHoverImage = Nothing
        Me.No_7_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_7_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_6_btn
        '
        Me.No_6_btn.AnimationHoverSpeed = 0.07!
        Me.No_6_btn.AnimationSpeed = 0.03!
        Me.No_6_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_6_btn.BorderColor = System.Drawing.Color.Black
        Me.No_6_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_6_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_6_btn, "No_6_btn")
        Me.No_6_btn.ForeColor = System.Drawing.Color.White
        Me.No_6_btn.Image = Nothing
        Me.No_6_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_6_btn.Name = "No_6_btn"
        Me.No_6_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_6_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_6_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_6_btn.OnHoverImage = Nothing
        Me.No_6_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_6_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_5_btn
        '
        Me.No_5_btn.AnimationHoverSpeed = 0.07!
        Me.No_5_btn.AnimationSpeed = 0.03!
        Me.No_5_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_5_btn.BorderColor = System.Drawing.Color.Black
        Me.No_5_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_5_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_5_btn, "No_5_btn")
        Me.No_5_btn.ForeColor = System.Drawing.Color.White
        Me.No_5_btn.Image = Nothing
        Me.No_5_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_5_btn.Name = "No_5_btn"
        Me.No_5_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_5_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_5_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_5_btn.OnHoverImage = Nothing
        Me.No_5_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_5_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_4_btn
        '
        Me.No_4_btn.AnimationHoverSpeed = 0.07!
        Me.No_4_btn.AnimationSpeed = 0.03!
        Me.No_4_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_4_btn.BorderColor = System.Drawing.Color.Black
        Me.No_4_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_4_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_4_btn, "No_4_btn")
        Me.No_4_btn.ForeColor = System.Drawing.Color.White
        Me.No_4_btn.Image = Nothing
        Me.No_4_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_4_btn.Name = "No_4_btn"
        Me.No_4_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_4_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_4_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_4_btn.OnHoverImage = Nothing
        Me.No_4_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_4_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_3_btn
        '
        Me.No_3_btn.AnimationHoverSpeed = 0.07!
        Me.No_3_btn.AnimationSpeed = 0.03!
        Me.No_3_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_3_btn.BorderColor = System.Drawing.Color.Black
        Me.No_3_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_3_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_3_btn, "No_3_btn")
        Me.No_3_btn.ForeColor = System.Drawing.Color.White
        Me.No_3_btn.Image = Nothing
        Me.No_3_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_3_btn.Name = "No_3_btn"
        Me.No_3_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_3_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_3_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_3_btn.OnHoverImage = Nothing
        Me.No_3_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_3_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_1_btn
        '
        Me.No_1_btn.AnimationHoverSpeed = 0.07!
        Me.No_1_btn.AnimationSpeed = 0.03!
        Me.No_1_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_1_btn.BorderColor = System.Drawing.Color.Black
        Me.No_1_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_1_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_1_btn, "No_1_btn")
        Me.No_1_btn.ForeColor = System.Drawing.Color.White
        Me.No_1_btn.Image = Nothing
        Me.No_1_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_1_btn.Name = "No_1_btn"
        Me.No_1_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_1_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_1_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_1_btn.OnHoverImage = Nothing
        Me.No_1_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_1_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'No_0_btn
        '
        Me.No_0_btn.AnimationHoverSpeed = 0.07!
        Me.No_0_btn.AnimationSpeed = 0.03!
        Me.No_0_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(73, Byte), Integer), CType(CType(82, Byte), Integer))
        Me.No_0_btn.BorderColor = System.Drawing.Color.Black
        Me.No_0_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.No_0_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.No_0_btn, "No_0_btn")
        Me.No_0_btn.ForeColor = System.Drawing.Color.White
        Me.No_0_btn.Image = Nothing
        Me.No_0_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.No_0_btn.Name = "No_0_btn"
        Me.No_0_btn.OnHoverBaseColor = System.Drawing.Color.IndianRed
        Me.No_0_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.No_0_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.No_0_btn.OnHoverImage = Nothing
        Me.No_0_btn.OnPressedColor = System.Drawing.Color.Black
        Me.No_0_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'SummaryPanel
        '
        Me.SummaryPanel.BackColor = System.Drawing.SystemColors.GradientActiveCaption
        Me.SummaryPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.SummaryPanel.Controls.Add(Me.tokenLabel)
        Me.SummaryPanel.Controls.Add(Me.token_no)
        Me.SummaryPanel.Controls.Add(Me.table_no_lable)
        Me.SummaryPanel.Controls.Add(Me.tableLabel)
        Me.SummaryPanel.Controls.Add(Me.tot_qty_lbl)
        Me.SummaryPanel.Controls.Add(Me.total_item)
        Me.SummaryPanel.Controls.Add(Me.net_amt_label)
        Me.SummaryPanel.Controls.Add(Me.totalitemLable)
        Me.SummaryPanel.Controls.Add(Me.totalqtyLable)
        Me.SummaryPanel.Controls.Add(Me.grossamtLabel)
        Me.SummaryPanel.Controls.Add(Me.disc_from_gross_txt)
        Me.SummaryPanel.Controls.Add(Me.taxamtLabel)
        Me.SummaryPanel.Controls.Add(Me.vattext)
        Me.SummaryPanel.Controls.Add(Me.SubTotal_txt)
        Me.SummaryPanel.Controls.Add(Me.subtotalLabel)
        Me.SummaryPanel.Controls.Add(Me.netamtLabel)
        Me.SummaryPanel.Controls.Add(Me.gross_amt)
        Me.SummaryPanel.Controls.Add(Me.disc_from_net_txt)
        Me.SummaryPanel.Controls.Add(Me.discountlabel)
        resources.ApplyResources(Me.SummaryPanel, "SummaryPanel")
        Me.SummaryPanel.LineColor = System.Drawing.Color.Black
        Me.SummaryPanel.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.SummaryPanel.Name = "SummaryPanel"
        '
        'tokenLabel
        '
        resources.ApplyResources(Me.tokenLabel, "tokenLabel")
        Me.tokenLabel.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.tokenLabel.Name = "tokenLabel"
        '
        'token_no
        '
        resources.ApplyResources(Me.token_no, "token_no")
        Me.token_no.ForeColor = System.Drawing.Color.IndianRed
        Me.token_no.Name = "token_no"
        '
        'table_no_lable
        '
        resources.ApplyResources(Me.table_no_lable, "table_no_lable")
        Me.table_no_lable.ForeColor = System.Drawing.Color.Black
        Me.table_no_lable.Name = "table_no_lable"
        '
        'tableLabel
        '
        resources.ApplyResources(Me.tableLabel, "tableLabel")
        Me.tableLabel.ForeColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.tableLabel.Name = "tableLabel"
        '
        'tot_qty_lbl
        '
        Me.tot_qty_lbl.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tot_qty_lbl, "tot_qty_lbl")
        Me.tot_qty_lbl.ForeColor = System.Drawing.Color.Black
        Me.tot_qty_lbl.Name = "tot_qty_lbl"
        '
        'total_item
        '
        Me.total_item.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.total_item, "total_item")
        Me.total_item.ForeColor = System.Drawing.Color.Black
        Me.total_item.Name = "total_item"
        '
        'net_amt_label
        '
        resources.ApplyResources(Me.net_amt_label, "net_amt_label")
        Me.net_amt_label.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.net_amt_label.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.net_amt_label.ForeColor = System.Drawing.Color.Yellow
        Me.net_amt_label.Name = "net_amt_label"
        '
        'totalitemLable
        '
        Me.totalitemLable.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.totalitemLable, "totalitemLable")
        Me.totalitemLable.ForeColor = System.Drawing.Color.Black
        Me.totalitemLable.Name = "totalitemLable"
        '
        'totalqtyLable
        '
        Me.totalqtyLable.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.totalqtyLable, "totalqtyLable")
        Me.totalqtyLable.ForeColor = System.Drawing.Color.Black
        Me.totalqtyLable.Name = "totalqtyLable"
        '
        'grossamtLabel
        '
        resources.ApplyResources(Me.grossamtLabel, "grossamtLabel")
        Me.grossamtLabel.BackColor = System.Drawing.Color.Transparent
        Me.grossamtLabel.ForeColor = System.Drawing.Color.Black
        Me.grossamtLabel.Name = "grossamtLabel"
        '
        'disc_from_gross_txt
        '
        resources.ApplyResources(Me.disc_from_gross_txt, "disc_from_gross_txt")
        Me.disc_from_gross_txt.BackColor = System.Drawing.Color.Transparent
        Me.disc_from_gross_txt.BaseColor = System.Drawing.Color.White
        Me.disc_from_gross_txt.BorderColor = System.Drawing.Color.Silver
        Me.disc_from_gross_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.disc_from_gross_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.disc_from_gross_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.disc_from_gross_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.disc_from_gross_txt.Name = "disc_from_gross_txt"
        Me.disc_from_gross_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.disc_from_gross_txt.SelectedText = ""
        Me.disc_from_gross_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'taxamtLabel
        '
        resources.ApplyResources(Me.taxamtLabel, "taxamtLabel")
        Me.taxamtLabel.BackColor = System.Drawing.Color.Transparent
        Me.taxamtLabel.ForeColor = System.Drawing.Color.Black
        Me.taxamtLabel.Name = "taxamtLabel"
        '
        'vattext
        '
        resources.ApplyResources(Me.vattext, "vattext")
        Me.vattext.BackColor = System.Drawing.Color.Transparent
        Me.vattext.BaseColor = System.Drawing.Color.White
        Me.vattext.BorderColor = System.Drawing.Color.Silver
        Me.vattext.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.vattext.FocusedBaseColor = System.Drawing.Color.White
        Me.vattext.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.vattext.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.vattext.Name = "vattext"
        Me.vattext.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.vattext.ReadOnly = True
        Me.vattext.SelectedText = ""
        Me.vattext.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'SubTotal_txt
        '
        resources.ApplyResources(Me.SubTotal_txt, "SubTotal_txt")
        Me.SubTotal_txt.BackColor = System.Drawing.Color.Transparent
        Me.SubTotal_txt.BaseColor = System.Drawing.Color.White
        Me.SubTotal_txt.BorderColor = System.Drawing.Color.Silver
        Me.SubTotal_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SubTotal_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.SubTotal_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SubTotal_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.SubTotal_txt.Name = "SubTotal_txt"
        Me.SubTotal_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.SubTotal_txt.ReadOnly = True
        Me.SubTotal_txt.SelectedText = ""
        Me.SubTotal_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'subtotalLabel
        '
        resources.ApplyResources(Me.subtotalLabel, "subtotalLabel")
        Me.subtotalLabel.BackColor = System.Drawing.Color.Transparent
        Me.subtotalLabel.ForeColor = System.Drawing.Color.Black
        Me.subtotalLabel.Name = "subtotalLabel"
        '
        'netamtLabel
        '
        resources.ApplyResources(Me.netamtLabel, "netamtLabel")
        Me.netamtLabel.BackColor = System.Drawing.Color.Transparent
        Me.netamtLabel.ForeColor = System.Drawing.Color.Black
        Me.netamtLabel.Name = "netamtLabel"
        '
        'gross_amt
        '
        resources.ApplyResources(Me.gross_amt, "gross_amt")
        Me.gross_amt.BackColor = System.Drawing.Color.Transparent
        Me.gross_amt.BaseColor = System.Drawing.Color.White
        Me.gross_amt.BorderColor = System.Drawing.Color.Silver
        Me.gross_amt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.gross_amt.FocusedBaseColor = System.Drawing.Color.White
        Me.gross_amt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.gross_amt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.gross_amt.Name = "gross_amt"
        Me.gross_amt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.gross_amt.ReadOnly = True
        Me.gross_amt.SelectedText = ""
        Me.gross_amt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'disc_from_net_txt
        '
        resources.ApplyResources(Me.disc_from_net_txt, "disc_from_net_txt")
        Me.disc_from_net_txt.BackColor = System.Drawing.Color.Transparent
        Me.disc_from_net_txt.BaseColor = System.Drawing.Color.White
        Me.disc_from_net_txt.BorderColor = System.Drawing.Color.Silver
        Me.disc_from_net_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.disc_from_net_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.disc_from_net_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.disc_from_net_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.disc_from_net_txt.Name = "disc_from_net_txt"
        Me.disc_from_net_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.disc_from_net_txt.SelectedText = ""
        Me.disc_from_net_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'discountlabel
        '
        resources.ApplyResources(Me.discountlabel, "discountlabel")
        Me.discountlabel.BackColor = System.Drawing.Color.Transparent
        Me.discountlabel.ForeColor = System.Drawing.Color.Black
        Me.discountlabel.Name = "discountlabel"
        '
        'SideButtonFlowLayoutPanel
        '
        resources.ApplyResources(Me.SideButtonFlowLayoutPanel, "SideButtonFlowLayoutPanel")
        Me.SideButtonFlowLayoutPanel.Name = "SideButtonFlowLayoutPanel"
        '
        'GunaLinePanel1
        '
        resources.ApplyResources(Me.GunaLinePanel1, "GunaLinePanel1")
        Me.GunaLinePanel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GunaLinePanel1.Controls.Add(Me.TableLayoutPanel1)
        Me.GunaLinePanel1.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel1.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel1.Name = "GunaLinePanel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.CartPanel, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.report_date)
        Me.Panel1.Controls.Add(Me.walk_in_client_radio_button)
        Me.Panel1.Controls.Add(Me.client_ledger_radio_button)
        Me.Panel1.Controls.Add(Me.invoicenotxt)
        Me.Panel1.Controls.Add(Me.clientSearchbtn)
        Me.Panel1.Controls.Add(Me.new_customer_btn)
        Me.Panel1.Controls.Add(Me.Label4)
        Me.Panel1.Controls.Add(Me.ClientDetails)
        Me.Panel1.Controls.Add(Me.client_combobox)
        Me.Panel1.Controls.Add(Me.edit)
        Me.Panel1.Controls.Add(Me.client_balance_txt)
        Me.Panel1.Controls.Add(Me.forwardbtn)
        Me.Panel1.Controls.Add(Me.backbtn)
        Me.Panel1.Controls.Add(Me.entryTime)
        Me.Panel1.Controls.Add(Me.entrydate)
        Me.Panel1.Controls.Add(Me.Label6)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'walk_in_client_radio_button
        '
        resources.ApplyResources(Me.walk_in_client_radio_button, "walk_in_client_radio_button")
        Me.walk_in_client_radio_button.BackColor = System.Drawing.Color.Transparent
        Me.walk_in_client_radio_button.ForeColor = System.Drawing.Color.Black
        Me.walk_in_client_radio_button.Name = "walk_in_client_radio_button"
        Me.walk_in_client_radio_button.UseVisualStyleBackColor = False
        '
        'client_ledger_radio_button
        '
        resources.ApplyResources(Me.client_ledger_radio_button, "client_ledger_radio_button")
        Me.client_ledger_radio_button.BackColor = System.Drawing.Color.Transparent
        Me.client_ledger_radio_button.Checked = True
        Me.client_ledger_radio_button.ForeColor = System.Drawing.Color.Black
        Me.client_ledger_radio_button.Name = "client_ledger_radio_button"
        Me.client_ledger_radio_button.TabStop = True
        Me.client_ledger_radio_button.UseVisualStyleBackColor = False
        '
        'invoicenotxt
        '
        resources.ApplyResources(Me.invoicenotxt, "invoicenotxt")
        Me.invoicenotxt.ForeColor = System.Drawing.Color.Black
        Me.invoicenotxt.Name = "invoicenotxt"
        '
        'clientSearchbtn
        '
        resources.ApplyResources(Me.clientSearchbtn, "clientSearchbtn")
        Me.clientSearchbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientSearchbtn.Image = My.Resources.Resources.search
        Me.clientSearchbtn.Name = "clientSearchbtn"
        Me.clientSearchbtn.UseVisualStyleBackColor = False
        '
        'new_customer_btn
        '
        resources.ApplyResources(Me.new_customer_btn, "new_customer_btn")
        Me.new_customer_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.new_customer_btn.Image = My.Resources.Resources.add5
        Me.new_customer_btn.Name = "new_customer_btn"
        Me.new_customer_btn.UseVisualStyleBackColor = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'ClientDetails
        '
        resources.ApplyResources(Me.ClientDetails, "ClientDetails")
        Me.ClientDetails.BackColor = System.Drawing.Color.White
        Me.ClientDetails.Name = "ClientDetails"
        Me.ClientDetails.ReadOnly = True
        '
        'client_combobox
        '
        resources.ApplyResources(Me.client_combobox, "client_combobox")
        Me.client_combobox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.client_combobox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.client_combobox.FormattingEnabled = True
        Me.client_combobox.Name = "client_combobox"
        Me.client_combobox.Sorted = True
        '
        'edit
        '
        Me.edit.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.edit, "edit")
        Me.edit.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.edit.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.edit.Image = My.Resources.Resources.search_icon__1_
        Me.edit.Name = "edit"
        Me.edit.UseVisualStyleBackColor = False
        '
        'client_balance_txt
        '
        resources.ApplyResources(Me.client_balance_txt, "client_balance_txt")
        Me.client_balance_txt.Name = "client_balance_txt"
        '
        'forwardbtn
        '
        Me.forwardbtn.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.forwardbtn, "forwardbtn")
        Me.forwardbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.forwardbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.forwardbtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.forwardbtn.Image = My.Resources.Resources.right_arrow
        Me.forwardbtn.Name = "forwardbtn"
        Me.forwardbtn.UseVisualStyleBackColor = False
        '
        'backbtn
        '
        Me.backbtn.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.backbtn, "backbtn")
        Me.backbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.backbtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backbtn.FlatAppearance.MouseOverBackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.backbtn.Image = My.Resources.Resources.left_arrow
        Me.backbtn.Name = "backbtn"
        Me.backbtn.UseVisualStyleBackColor = False
        '
        'entryTime
        '
        resources.ApplyResources(Me.entryTime, "entryTime")
        Me.entryTime.Checked = False
        Me.entryTime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.entryTime.Name = "entryTime"
        Me.entryTime.ShowUpDown = True
        '
        'entrydate
        '
        resources.ApplyResources(Me.entrydate, "entrydate")
        Me.entrydate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.entrydate.Name = "entrydate"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'CartPanel
        '
        resources.ApplyResources(Me.CartPanel, "CartPanel")
        Me.CartPanel.Name = "CartPanel"
        '
        'GunaLinePanel4
        '
        resources.ApplyResources(Me.GunaLinePanel4, "GunaLinePanel4")
        Me.GunaLinePanel4.BackColor = System.Drawing.Color.WhiteSmoke
        Me.GunaLinePanel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.GunaLinePanel4.Controls.Add(Me.NotesBtn)
        Me.GunaLinePanel4.Controls.Add(Me.save_pdf_check)
        Me.GunaLinePanel4.Controls.Add(Me.FlowLayoutPanel1)
        Me.GunaLinePanel4.Controls.Add(Me.A4_check)
        Me.GunaLinePanel4.Controls.Add(Me.Printcheck)
        Me.GunaLinePanel4.Controls.Add(Me.origin_invoice_no)
        Me.GunaLinePanel4.Controls.Add(Me.origin_voucher_label)
        Me.GunaLinePanel4.Controls.Add(Me.SMScheck_box)
        Me.GunaLinePanel4.LineColor = System.Drawing.Color.Black
        Me.GunaLinePanel4.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.GunaLinePanel4.Name = "GunaLinePanel4"
        '
        'NotesBtn
        '
        resources.ApplyResources(Me.NotesBtn, "NotesBtn")
        Me.NotesBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NotesBtn.FlatAppearance.BorderColor = System.Drawing.Color.MediumTurquoise
        Me.NotesBtn.FlatAppearance.BorderSize = 0
        Me.NotesBtn.FlatAppearance.MouseDownBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.NotesBtn.FlatAppearance.MouseOverBackColor = System.Drawing.SystemColors.ActiveCaption
        Me.NotesBtn.ForeColor = System.Drawing.Color.White
        Me.NotesBtn.Name = "NotesBtn"
        Me.NotesBtn.UseVisualStyleBackColor = False
        '
        'save_pdf_check
        '
        resources.ApplyResources(Me.save_pdf_check, "save_pdf_check")
        Me.save_pdf_check.Name = "save_pdf_check"
        Me.save_pdf_check.UseVisualStyleBackColor = True
        '
        'FlowLayoutPanel1
        '
        Me.FlowLayoutPanel1.Controls.Add(Me.online_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.dine_in_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.Delivery_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.Parcel_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.refresh_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.exit_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.holdbtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.recallbtn)
        Me.FlowLayoutPanel1.Controls.Add(Me.table_sel_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.order_recall_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.kot_btn)
        Me.FlowLayoutPanel1.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.FlowLayoutPanel1, "FlowLayoutPanel1")
        Me.FlowLayoutPanel1.Name = "FlowLayoutPanel1"
        '
        'online_btn
        '
        resources.ApplyResources(Me.online_btn, "online_btn")
        Me.online_btn.BackColor = System.Drawing.Color.Blue
        Me.online_btn.ForeColor = System.Drawing.Color.White
        Me.online_btn.Name = "online_btn"
        Me.online_btn.UseVisualStyleBackColor = False
        '
        'dine_in_btn
        '
        resources.ApplyResources(Me.dine_in_btn, "dine_in_btn")
        Me.dine_in_btn.BackColor = System.Drawing.Color.Blue
        Me.dine_in_btn.ForeColor = System.Drawing.Color.White
        Me.dine_in_btn.Name = "dine_in_btn"
        Me.dine_in_btn.UseVisualStyleBackColor = False
        '
        'Delivery_btn
        '
        resources.ApplyResources(Me.Delivery_btn, "Delivery_btn")
        Me.Delivery_btn.BackColor = System.Drawing.Color.Blue
        Me.Delivery_btn.ForeColor = System.Drawing.Color.White
        Me.Delivery_btn.Name = "Delivery_btn"
        Me.Delivery_btn.UseVisualStyleBackColor = False
        '
        'Parcel_btn
        '
        resources.ApplyResources(Me.Parcel_btn, "Parcel_btn")
        Me.Parcel_btn.BackColor = System.Drawing.Color.Blue
        Me.Parcel_btn.ForeColor = System.Drawing.Color.White
        Me.Parcel_btn.Name = "Parcel_btn"
        Me.Parcel_btn.UseVisualStyleBackColor = False
        '
        'refresh_btn
        '
        Me.refresh_btn.AnimationHoverSpeed = 0.07!
        Me.refresh_btn.AnimationSpeed = 0.03!
        Me.refresh_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.refresh_btn.BorderColor = System.Drawing.Color.Black
        Me.refresh_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.refresh_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.refresh_btn, "refresh_btn")
        Me.refresh_btn.ForeColor = System.Drawing.Color.White
        Me.refresh_btn.Image = Nothing
        Me.refresh_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.refresh_btn.Name = "refresh_btn"
        Me.refresh_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.refresh_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.refresh_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.refresh_btn.OnHoverImage = Nothing
        Me.refresh_btn.OnPressedColor = System.Drawing.Color.Black
        Me.refresh_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'exit_btn
        '
        Me.exit_btn.AnimationHoverSpeed = 0.07!
        Me.exit_btn.AnimationSpeed = 0.03!
        Me.exit_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit_btn.BorderColor = System.Drawing.Color.Black
        Me.exit_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exit_btn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.exit_btn, "exit_btn")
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
        'holdbtn
        '
        Me.holdbtn.AnimationHoverSpeed = 0.07!
        Me.holdbtn.AnimationSpeed = 0.03!
        Me.holdbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.holdbtn.BorderColor = System.Drawing.Color.Black
        Me.holdbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.holdbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.holdbtn, "holdbtn")
        Me.holdbtn.ForeColor = System.Drawing.Color.White
        Me.holdbtn.Image = Nothing
        Me.holdbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.holdbtn.Name = "holdbtn"
        Me.holdbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.holdbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.holdbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.holdbtn.OnHoverImage = Nothing
        Me.holdbtn.OnPressedColor = System.Drawing.Color.Black
        Me.holdbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'recallbtn
        '
        Me.recallbtn.AnimationHoverSpeed = 0.07!
        Me.recallbtn.AnimationSpeed = 0.03!
        Me.recallbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recallbtn.BorderColor = System.Drawing.Color.Black
        Me.recallbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.recallbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.recallbtn, "recallbtn")
        Me.recallbtn.ForeColor = System.Drawing.Color.White
        Me.recallbtn.Image = Nothing
        Me.recallbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.recallbtn.Name = "recallbtn"
        Me.recallbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.recallbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.recallbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.recallbtn.OnHoverImage = Nothing
        Me.recallbtn.OnPressedColor = System.Drawing.Color.Black
        Me.recallbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'table_sel_btn
        '
        resources.ApplyResources(Me.table_sel_btn, "table_sel_btn")
        Me.table_sel_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.table_sel_btn.FlatAppearance.BorderSize = 8
        Me.table_sel_btn.ForeColor = System.Drawing.Color.White
        Me.table_sel_btn.Name = "table_sel_btn"
        Me.table_sel_btn.UseVisualStyleBackColor = False
        '
        'order_recall_btn
        '
        resources.ApplyResources(Me.order_recall_btn, "order_recall_btn")
        Me.order_recall_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.order_recall_btn.FlatAppearance.BorderColor = System.Drawing.Color.Red
        Me.order_recall_btn.FlatAppearance.BorderSize = 8
        Me.order_recall_btn.ForeColor = System.Drawing.Color.White
        Me.order_recall_btn.Name = "order_recall_btn"
        Me.order_recall_btn.UseVisualStyleBackColor = False
        '
        'kot_btn
        '
        resources.ApplyResources(Me.kot_btn, "kot_btn")
        Me.kot_btn.BackColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.kot_btn.FlatAppearance.BorderSize = 8
        Me.kot_btn.ForeColor = System.Drawing.Color.White
        Me.kot_btn.Name = "kot_btn"
        Me.kot_btn.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.ForeColor = System.Drawing.Color.White
        Me.savebtn.Image = My.Resources.Resources.save10
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'A4_check
        '
        resources.ApplyResources(Me.A4_check, "A4_check")
        Me.A4_check.Name = "A4_check"
        Me.A4_check.UseVisualStyleBackColor = True
        '
        'Printcheck
        '
        resources.ApplyResources(Me.Printcheck, "Printcheck")
        Me.Printcheck.Name = "Printcheck"
        Me.Printcheck.UseVisualStyleBackColor = True
        '
        'origin_invoice_no
        '
        resources.ApplyResources(Me.origin_invoice_no, "origin_invoice_no")
        Me.origin_invoice_no.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.origin_invoice_no.Name = "origin_invoice_no"
        '
        'origin_voucher_label
        '
        resources.ApplyResources(Me.origin_voucher_label, "origin_voucher_label")
        Me.origin_voucher_label.ForeColor = System.Drawing.Color.Black
        Me.origin_voucher_label.Name = "origin_voucher_label"
        '
        'SMScheck_box
        '
        resources.ApplyResources(Me.SMScheck_box, "SMScheck_box")
        Me.SMScheck_box.Name = "SMScheck_box"
        Me.SMScheck_box.UseVisualStyleBackColor = True
        '
        'NotesPanel
        '
        Me.NotesPanel.Controls.Add(Me.NotesLabl)
        Me.NotesPanel.Controls.Add(Me.Notescancelbtn)
        Me.NotesPanel.Controls.Add(Me.NotesOkbtn)
        Me.NotesPanel.Controls.Add(Me.notes_richtext)
        resources.ApplyResources(Me.NotesPanel, "NotesPanel")
        Me.NotesPanel.Name = "NotesPanel"
        '
        'NotesLabl
        '
        resources.ApplyResources(Me.NotesLabl, "NotesLabl")
        Me.NotesLabl.Name = "NotesLabl"
        '
        'Notescancelbtn
        '
        resources.ApplyResources(Me.Notescancelbtn, "Notescancelbtn")
        Me.Notescancelbtn.AnimationHoverSpeed = 0.07!
        Me.Notescancelbtn.AnimationSpeed = 0.03!
        Me.Notescancelbtn.BackColor = System.Drawing.Color.Transparent
        Me.Notescancelbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Notescancelbtn.BorderColor = System.Drawing.Color.Black
        Me.Notescancelbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Notescancelbtn.FocusedColor = System.Drawing.Color.Empty
        Me.Notescancelbtn.ForeColor = System.Drawing.Color.White
        Me.Notescancelbtn.Image = Nothing
        Me.Notescancelbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.Notescancelbtn.Name = "Notescancelbtn"
        Me.Notescancelbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Notescancelbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.Notescancelbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.Notescancelbtn.OnHoverImage = Nothing
        Me.Notescancelbtn.OnPressedColor = System.Drawing.Color.Black
        Me.Notescancelbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'NotesOkbtn
        '
        resources.ApplyResources(Me.NotesOkbtn, "NotesOkbtn")
        Me.NotesOkbtn.AnimationHoverSpeed = 0.07!
        Me.NotesOkbtn.AnimationSpeed = 0.03!
        Me.NotesOkbtn.BackColor = System.Drawing.Color.Transparent
        Me.NotesOkbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NotesOkbtn.BorderColor = System.Drawing.Color.Black
        Me.NotesOkbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.NotesOkbtn.FocusedColor = System.Drawing.Color.Empty
        Me.NotesOkbtn.ForeColor = System.Drawing.Color.White
        Me.NotesOkbtn.Image = Nothing
        Me.NotesOkbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.NotesOkbtn.Name = "NotesOkbtn"
        Me.NotesOkbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.NotesOkbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.NotesOkbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.NotesOkbtn.OnHoverImage = Nothing
        Me.NotesOkbtn.OnPressedColor = System.Drawing.Color.Black
        Me.NotesOkbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'notes_richtext
        '
        Me.notes_richtext.BackColor = System.Drawing.Color.LightCyan
        resources.ApplyResources(Me.notes_richtext, "notes_richtext")
        Me.notes_richtext.Name = "notes_richtext"
        '
        'VoucherSerachPanel
        '
        Me.VoucherSerachPanel.BackColor = System.Drawing.Color.Transparent
        Me.VoucherSerachPanel.Controls.Add(Me.invalid_number_labl)
        Me.VoucherSerachPanel.Controls.Add(Me.Okbtnpanel)
        Me.VoucherSerachPanel.Controls.Add(Me.Exitpanel)
        Me.VoucherSerachPanel.Controls.Add(Me.Label18)
        Me.VoucherSerachPanel.Controls.Add(Me.Edittxt)
        resources.ApplyResources(Me.VoucherSerachPanel, "VoucherSerachPanel")
        Me.VoucherSerachPanel.Name = "VoucherSerachPanel"
        '
        'invalid_number_labl
        '
        resources.ApplyResources(Me.invalid_number_labl, "invalid_number_labl")
        Me.invalid_number_labl.ForeColor = System.Drawing.Color.Maroon
        Me.invalid_number_labl.Name = "invalid_number_labl"
        '
        'Okbtnpanel
        '
        Me.Okbtnpanel.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Okbtnpanel, "Okbtnpanel")
        Me.Okbtnpanel.Image = My.Resources.Resources.search_icon__1_
        Me.Okbtnpanel.Name = "Okbtnpanel"
        Me.Okbtnpanel.UseVisualStyleBackColor = False
        '
        'Exitpanel
        '
        Me.Exitpanel.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Exitpanel, "Exitpanel")
        Me.Exitpanel.Image = My.Resources.Resources.Users_Exit_icon
        Me.Exitpanel.Name = "Exitpanel"
        Me.Exitpanel.UseVisualStyleBackColor = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.Name = "Label18"
        '
        'Edittxt
        '
        resources.ApplyResources(Me.Edittxt, "Edittxt")
        Me.Edittxt.Name = "Edittxt"
        '
        'Ksa_Sample_1
        '
        '
        'Ksa_kitchen_sample_1
        '
        '
        'foodCourt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.NotesPanel)
        Me.Controls.Add(Me.VoucherSerachPanel)
        Me.Controls.Add(Me.mainTableLayoutPanel1)
        Me.Controls.Add(Me.zatcaStatusCodeLabel)
        Me.Controls.Add(Me.zatcaStatusLabel)
        Me.Controls.Add(Me.Editing_Label)
        Me.Controls.Add(Me.VoucherCaptionLabel)
        Me.Controls.Add(Me.order_edit_labl)
        Me.Controls.Add(Me.vat_status)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "foodCourt"
        Me.mainTableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.itemPanel.ResumeLayout(False)
        Me.GunaLinePanel8.ResumeLayout(False)
        Me.GunaLinePanel8.PerformLayout()
        Me.TableLayoutPanel3.ResumeLayout(False)
        Me.NumberPadPanel.ResumeLayout(False)
        Me.SummaryPanel.ResumeLayout(False)
        Me.SummaryPanel.PerformLayout()
        Me.GunaLinePanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GunaLinePanel4.ResumeLayout(False)
        Me.GunaLinePanel4.PerformLayout()
        Me.FlowLayoutPanel1.ResumeLayout(False)
        Me.NotesPanel.ResumeLayout(False)
        Me.NotesPanel.PerformLayout()
        Me.VoucherSerachPanel.ResumeLayout(False)
        Me.VoucherSerachPanel.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
