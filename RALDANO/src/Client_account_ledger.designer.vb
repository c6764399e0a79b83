Partial Class Client_account_ledger
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Client_account_ledger))
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle14 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle15 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle16 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle25 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.openingBal = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Credit = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Editbt = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Printbtn = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.previewbtn = New System.Windows.Forms.Button()
        Me.DataGridView2 = New System.Windows.Forms.DataGridView()
        Me.All_rad_btn = New System.Windows.Forms.RadioButton()
        Me.PendingClientsRad = New System.Windows.Forms.RadioButton()
        Me.print_btn = New System.Windows.Forms.Button()
        Me.debit_lbl = New System.Windows.Forms.Label()
        Me.credit_lbl = New System.Windows.Forms.Label()
        Me.bal_lbl = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.openingBalTxt = New System.Windows.Forms.Label()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.ledgerIdtxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.mobile_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.license_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.clientnameTxt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.cr_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.tax_no_txt = New Guna.UI2.WinForms.Guna2TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.GunaLabel4 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel3 = New Guna.UI.WinForms.GunaLabel()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.exitbtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.CustomerRad = New System.Windows.Forms.RadioButton()
        Me.SupplierRad = New System.Windows.Forms.RadioButton()
        Me.itemgrid = New Guna.UI.WinForms.GunaDataGridView()
        Me.RefreshBtn = New System.Windows.Forms.Button()
        Me.ReceiptPrintCheckBox = New System.Windows.Forms.CheckBox()
        Me.printDisplaycheck = New System.Windows.Forms.CheckBox()
        Me.A4Printcheck = New System.Windows.Forms.CheckBox()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.SummaryReport_rad = New System.Windows.Forms.RadioButton()
        Me.detailedReport_rad = New System.Windows.Forms.RadioButton()
        Me.dueRpt_btn = New System.Windows.Forms.Button()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.itemgrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label7
        '
        Me.Label7.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'todate
        '
        Me.todate.Checked = False
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        Me.todate.ShowCheckBox = True
        '
        'fromdate
        '
        Me.fromdate.Checked = False
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        Me.fromdate.ShowCheckBox = True
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle12.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView1.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView1.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle13.BackColor = System.Drawing.SystemColors.ActiveCaption
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle13.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle13.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle13.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle13.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle13
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column8, Me.Column3, Me.Column4, Me.Column5, Me.openingBal, Me.Column6, Me.Credit, Me.Column9, Me.Editbt, Me.Printbtn})
        DataGridViewCellStyle14.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle14.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle14.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle14.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle14.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle14.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle14.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle14
        Me.DataGridView1.GridColor = System.Drawing.Color.White
        Me.DataGridView1.MultiSelect = False
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.ReadOnly = True
        DataGridViewCellStyle15.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle15.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle15.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle15.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle15.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle15.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle15.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle15
        Me.DataGridView1.RowHeadersVisible = False
        Me.DataGridView1.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle16.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle16.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle16.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle16.SelectionBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        DataGridViewCellStyle16.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView1.RowsDefaultCellStyle = DataGridViewCellStyle16
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Column8
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle17.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column8.DefaultCellStyle = DataGridViewCellStyle17
        resources.ApplyResources(Me.Column8, "Column8")
        Me.Column8.Name = "Column8"
        Me.Column8.ReadOnly = True
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        Me.Column3.ReadOnly = True
        '
        'Column4
        '
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        Me.Column4.ReadOnly = True
        '
        'Column5
        '
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        Me.Column5.ReadOnly = True
        '
        'openingBal
        '
        resources.ApplyResources(Me.openingBal, "openingBal")
        Me.openingBal.Name = "openingBal"
        Me.openingBal.ReadOnly = True
        '
        'Column6
        '
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        Me.Column6.ReadOnly = True
        '
        'Credit
        '
        resources.ApplyResources(Me.Credit, "Credit")
        Me.Credit.Name = "Credit"
        Me.Credit.ReadOnly = True
        '
        'Column9
        '
        resources.ApplyResources(Me.Column9, "Column9")
        Me.Column9.Name = "Column9"
        Me.Column9.ReadOnly = True
        '
        'Editbt
        '
        Me.Editbt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.Editbt, "Editbt")
        Me.Editbt.Name = "Editbt"
        Me.Editbt.ReadOnly = True
        '
        'Printbtn
        '
        resources.ApplyResources(Me.Printbtn, "Printbtn")
        Me.Printbtn.Name = "Printbtn"
        Me.Printbtn.ReadOnly = True
        '
        'previewbtn
        '
        Me.previewbtn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.previewbtn, "previewbtn")
        Me.previewbtn.Name = "previewbtn"
        Me.previewbtn.UseVisualStyleBackColor = False
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle18.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle18.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle18.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle18.SelectionBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        DataGridViewCellStyle18.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.White
        Me.DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle19.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle19.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle19.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle19.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle19.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle19.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle19
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.ColumnHeadersVisible = False
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle20.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle20.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle20.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.SelectionBackColor = System.Drawing.Color.WhiteSmoke
        DataGridViewCellStyle20.SelectionForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle20.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle20
        Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView2.GridColor = System.Drawing.Color.White
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle21.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle21.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle21.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle21.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle21.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle21.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.RowHeadersDefaultCellStyle = DataGridViewCellStyle21
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle24.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle24.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle24.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle24.SelectionBackColor = System.Drawing.SystemColors.GradientInactiveCaption
        DataGridViewCellStyle24.SelectionForeColor = System.Drawing.Color.Black
        Me.DataGridView2.RowsDefaultCellStyle = DataGridViewCellStyle24
        Me.DataGridView2.RowTemplate.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'All_rad_btn
        '
        resources.ApplyResources(Me.All_rad_btn, "All_rad_btn")
        Me.All_rad_btn.Name = "All_rad_btn"
        Me.All_rad_btn.UseVisualStyleBackColor = True
        '
        'PendingClientsRad
        '
        resources.ApplyResources(Me.PendingClientsRad, "PendingClientsRad")
        Me.PendingClientsRad.Checked = True
        Me.PendingClientsRad.Name = "PendingClientsRad"
        Me.PendingClientsRad.TabStop = True
        Me.PendingClientsRad.UseVisualStyleBackColor = True
        '
        'print_btn
        '
        Me.print_btn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.print_btn, "print_btn")
        Me.print_btn.Name = "print_btn"
        Me.print_btn.UseVisualStyleBackColor = False
        '
        'debit_lbl
        '
        Me.debit_lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.debit_lbl, "debit_lbl")
        Me.debit_lbl.Name = "debit_lbl"
        '
        'credit_lbl
        '
        Me.credit_lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.credit_lbl, "credit_lbl")
        Me.credit_lbl.Name = "credit_lbl"
        '
        'bal_lbl
        '
        Me.bal_lbl.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.bal_lbl, "bal_lbl")
        Me.bal_lbl.Name = "bal_lbl"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.MintCream
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label4
        '
        Me.Label4.BackColor = System.Drawing.Color.MintCream
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.Color.MintCream
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.Color.MintCream
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'openingBalTxt
        '
        Me.openingBalTxt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.openingBalTxt, "openingBalTxt")
        Me.openingBalTxt.Name = "openingBalTxt"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.fromdate, 6, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.todate, 7, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.ledgerIdtxt, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.mobile_no_txt, 5, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.license_no_txt, 4, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.clientnameTxt, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.cr_no_txt, 3, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.tax_no_txt, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Label9, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label10, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel4, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel1, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.GunaLabel3, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label11, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 7, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label3, 6, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'ledgerIdtxt
        '
        Me.ledgerIdtxt.BorderColor = System.Drawing.Color.Black
        Me.ledgerIdtxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.ledgerIdtxt.DefaultText = ""
        Me.ledgerIdtxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.ledgerIdtxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.ledgerIdtxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.ledgerIdtxt.DisabledState.Parent = Me.ledgerIdtxt
        Me.ledgerIdtxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.ledgerIdtxt, "ledgerIdtxt")
        Me.ledgerIdtxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ledgerIdtxt.FocusedState.Parent = Me.ledgerIdtxt
        Me.ledgerIdtxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.ledgerIdtxt.HoverState.Parent = Me.ledgerIdtxt
        Me.ledgerIdtxt.Name = "ledgerIdtxt"
        Me.ledgerIdtxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.ledgerIdtxt.PlaceholderText = ""
        Me.ledgerIdtxt.SelectedText = ""
        Me.ledgerIdtxt.ShadowDecoration.Parent = Me.ledgerIdtxt
        '
        'mobile_no_txt
        '
        Me.mobile_no_txt.BorderColor = System.Drawing.Color.Black
        Me.mobile_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.mobile_no_txt.DefaultText = ""
        Me.mobile_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.mobile_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.mobile_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.mobile_no_txt.DisabledState.Parent = Me.mobile_no_txt
        Me.mobile_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.mobile_no_txt, "mobile_no_txt")
        Me.mobile_no_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mobile_no_txt.FocusedState.Parent = Me.mobile_no_txt
        Me.mobile_no_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.mobile_no_txt.HoverState.Parent = Me.mobile_no_txt
        Me.mobile_no_txt.Name = "mobile_no_txt"
        Me.mobile_no_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.mobile_no_txt.PlaceholderText = ""
        Me.mobile_no_txt.SelectedText = ""
        Me.mobile_no_txt.ShadowDecoration.Parent = Me.mobile_no_txt
        '
        'license_no_txt
        '
        Me.license_no_txt.BorderColor = System.Drawing.Color.Black
        Me.license_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.license_no_txt.DefaultText = ""
        Me.license_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.license_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.license_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.license_no_txt.DisabledState.Parent = Me.license_no_txt
        Me.license_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.license_no_txt, "license_no_txt")
        Me.license_no_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.license_no_txt.FocusedState.Parent = Me.license_no_txt
        Me.license_no_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.license_no_txt.HoverState.Parent = Me.license_no_txt
        Me.license_no_txt.Name = "license_no_txt"
        Me.license_no_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.license_no_txt.PlaceholderText = ""
        Me.license_no_txt.SelectedText = ""
        Me.license_no_txt.ShadowDecoration.Parent = Me.license_no_txt
        '
        'clientnameTxt
        '
        Me.clientnameTxt.BorderColor = System.Drawing.Color.Black
        Me.clientnameTxt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.clientnameTxt.DefaultText = ""
        Me.clientnameTxt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.clientnameTxt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.clientnameTxt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.clientnameTxt.DisabledState.Parent = Me.clientnameTxt
        Me.clientnameTxt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.clientnameTxt, "clientnameTxt")
        Me.clientnameTxt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientnameTxt.FocusedState.Parent = Me.clientnameTxt
        Me.clientnameTxt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clientnameTxt.HoverState.Parent = Me.clientnameTxt
        Me.clientnameTxt.Name = "clientnameTxt"
        Me.clientnameTxt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.clientnameTxt.PlaceholderText = ""
        Me.clientnameTxt.SelectedText = ""
        Me.clientnameTxt.ShadowDecoration.Parent = Me.clientnameTxt
        '
        'cr_no_txt
        '
        Me.cr_no_txt.BorderColor = System.Drawing.Color.Black
        Me.cr_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.cr_no_txt.DefaultText = ""
        Me.cr_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.cr_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.cr_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.cr_no_txt.DisabledState.Parent = Me.cr_no_txt
        Me.cr_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.cr_no_txt, "cr_no_txt")
        Me.cr_no_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cr_no_txt.FocusedState.Parent = Me.cr_no_txt
        Me.cr_no_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cr_no_txt.HoverState.Parent = Me.cr_no_txt
        Me.cr_no_txt.Name = "cr_no_txt"
        Me.cr_no_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.cr_no_txt.PlaceholderText = ""
        Me.cr_no_txt.SelectedText = ""
        Me.cr_no_txt.ShadowDecoration.Parent = Me.cr_no_txt
        '
        'tax_no_txt
        '
        Me.tax_no_txt.BorderColor = System.Drawing.Color.Black
        Me.tax_no_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.tax_no_txt.DefaultText = ""
        Me.tax_no_txt.DisabledState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer), CType(CType(208, Byte), Integer))
        Me.tax_no_txt.DisabledState.FillColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer), CType(CType(226, Byte), Integer))
        Me.tax_no_txt.DisabledState.ForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        Me.tax_no_txt.DisabledState.Parent = Me.tax_no_txt
        Me.tax_no_txt.DisabledState.PlaceholderForeColor = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer), CType(CType(138, Byte), Integer))
        resources.ApplyResources(Me.tax_no_txt, "tax_no_txt")
        Me.tax_no_txt.FocusedState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tax_no_txt.FocusedState.Parent = Me.tax_no_txt
        Me.tax_no_txt.HoverState.BorderColor = System.Drawing.Color.FromArgb(CType(CType(94, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tax_no_txt.HoverState.Parent = Me.tax_no_txt
        Me.tax_no_txt.Name = "tax_no_txt"
        Me.tax_no_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.tax_no_txt.PlaceholderText = ""
        Me.tax_no_txt.SelectedText = ""
        Me.tax_no_txt.ShadowDecoration.Parent = Me.tax_no_txt
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.BackColor = System.Drawing.Color.Transparent
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Name = "Label9"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'GunaLabel4
        '
        resources.ApplyResources(Me.GunaLabel4, "GunaLabel4")
        Me.GunaLabel4.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel4.Name = "GunaLabel4"
        '
        'GunaLabel1
        '
        resources.ApplyResources(Me.GunaLabel1, "GunaLabel1")
        Me.GunaLabel1.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel1.Name = "GunaLabel1"
        '
        'GunaLabel3
        '
        resources.ApplyResources(Me.GunaLabel3, "GunaLabel3")
        Me.GunaLabel3.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel3.Name = "GunaLabel3"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.BackColor = System.Drawing.Color.Transparent
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Name = "Label11"
        '
        'exitbtn
        '
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.AnimationHoverSpeed = 0.07!
        Me.exitbtn.AnimationSpeed = 0.03!
        Me.exitbtn.BackColor = System.Drawing.Color.Transparent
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
        'Panel1
        '
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.PendingClientsRad)
        Me.Panel1.Controls.Add(Me.All_rad_btn)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.CustomerRad)
        Me.Panel2.Controls.Add(Me.SupplierRad)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'CustomerRad
        '
        resources.ApplyResources(Me.CustomerRad, "CustomerRad")
        Me.CustomerRad.Checked = True
        Me.CustomerRad.Name = "CustomerRad"
        Me.CustomerRad.TabStop = True
        Me.CustomerRad.UseVisualStyleBackColor = True
        '
        'SupplierRad
        '
        resources.ApplyResources(Me.SupplierRad, "SupplierRad")
        Me.SupplierRad.Name = "SupplierRad"
        Me.SupplierRad.UseVisualStyleBackColor = True
        '
        'itemgrid
        '
        Me.itemgrid.AllowUserToAddRows = False
        Me.itemgrid.AllowUserToDeleteRows = False
        Me.itemgrid.AllowUserToResizeColumns = False
        Me.itemgrid.AllowUserToResizeRows = False
        DataGridViewCellStyle22.BackColor = System.Drawing.Color.White
        Me.itemgrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle22
        Me.itemgrid.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.itemgrid.BackgroundColor = System.Drawing.Color.Silver
        Me.itemgrid.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.itemgrid.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.itemgrid.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle23.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle23.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle23.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle23.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle23.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle23.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.itemgrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle23
        resources.ApplyResources(Me.itemgrid, "itemgrid")
        DataGridViewCellStyle25.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle25.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle25.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle25.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle25.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle25.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle25.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.itemgrid.DefaultCellStyle = DataGridViewCellStyle25
        Me.itemgrid.EnableHeadersVisualStyles = False
        Me.itemgrid.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemgrid.Name = "itemgrid"
        Me.itemgrid.ReadOnly = True
        Me.itemgrid.RowHeadersVisible = False
        Me.itemgrid.RowTemplate.Height = 35
        Me.itemgrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.itemgrid.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.itemgrid.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.itemgrid.ThemeStyle.BackColor = System.Drawing.Color.Silver
        Me.itemgrid.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemgrid.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemgrid.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.itemgrid.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.itemgrid.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.itemgrid.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.EnableResizing
        Me.itemgrid.ThemeStyle.HeaderStyle.Height = 30
        Me.itemgrid.ThemeStyle.ReadOnly = True
        Me.itemgrid.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.itemgrid.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.itemgrid.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.itemgrid.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.itemgrid.ThemeStyle.RowsStyle.Height = 35
        Me.itemgrid.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.itemgrid.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'RefreshBtn
        '
        Me.RefreshBtn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.RefreshBtn, "RefreshBtn")
        Me.RefreshBtn.Name = "RefreshBtn"
        Me.RefreshBtn.UseVisualStyleBackColor = False
        '
        'ReceiptPrintCheckBox
        '
        resources.ApplyResources(Me.ReceiptPrintCheckBox, "ReceiptPrintCheckBox")
        Me.ReceiptPrintCheckBox.Name = "ReceiptPrintCheckBox"
        Me.ReceiptPrintCheckBox.UseVisualStyleBackColor = True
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
        'Panel3
        '
        Me.Panel3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel3.Controls.Add(Me.SummaryReport_rad)
        Me.Panel3.Controls.Add(Me.detailedReport_rad)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'SummaryReport_rad
        '
        resources.ApplyResources(Me.SummaryReport_rad, "SummaryReport_rad")
        Me.SummaryReport_rad.Checked = True
        Me.SummaryReport_rad.Name = "SummaryReport_rad"
        Me.SummaryReport_rad.TabStop = True
        Me.SummaryReport_rad.UseVisualStyleBackColor = True
        '
        'detailedReport_rad
        '
        resources.ApplyResources(Me.detailedReport_rad, "detailedReport_rad")
        Me.detailedReport_rad.Name = "detailedReport_rad"
        Me.detailedReport_rad.UseVisualStyleBackColor = True
        '
        'dueRpt_btn
        '
        Me.dueRpt_btn.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.dueRpt_btn, "dueRpt_btn")
        Me.dueRpt_btn.Name = "dueRpt_btn"
        Me.dueRpt_btn.UseVisualStyleBackColor = False
        '
        'Client_account_ledger
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.dueRpt_btn)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.ReceiptPrintCheckBox)
        Me.Controls.Add(Me.printDisplaycheck)
        Me.Controls.Add(Me.A4Printcheck)
        Me.Controls.Add(Me.RefreshBtn)
        Me.Controls.Add(Me.itemgrid)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.openingBalTxt)
        Me.Controls.Add(Me.exitbtn)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.bal_lbl)
        Me.Controls.Add(Me.credit_lbl)
        Me.Controls.Add(Me.debit_lbl)
        Me.Controls.Add(Me.print_btn)
        Me.Controls.Add(Me.DataGridView2)
        Me.Controls.Add(Me.previewbtn)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.Label7)
        Me.MinimizeBox = False
        Me.Name = "Client_account_ledger"
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.itemgrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
