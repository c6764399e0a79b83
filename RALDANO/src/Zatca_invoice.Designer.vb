<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Zatca_invoice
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Zatca_invoice))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.statusCombo = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.searchbtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.wlakinclientCombo = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.zatcainvoiceTypeCombo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.client_combobox = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.selectAll = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Voucherno = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.invType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ZatcaInvoiceType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ClientName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.invDate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Netamount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Submitteddate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Status = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ResponseCode = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Submit = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.Panel11 = New System.Windows.Forms.Panel()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.SalesReturnAmount_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.No_of_Sales_Returns_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.Panel10 = New System.Windows.Forms.Panel()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.SalesAmount_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.No_of_Sales_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.exitBtn = New Guna.UI.WinForms.GunaButton()
        Me.submitBtn = New Guna.UI.WinForms.GunaButton()
        Me.Guna2ProgressBar1 = New Guna.UI2.WinForms.Guna2ProgressBar()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel8.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel9.SuspendLayout()
        Me.Panel11.SuspendLayout()
        Me.Panel10.SuspendLayout()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.statusCombo)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Name = "Panel1"
        '
        'statusCombo
        '
        resources.ApplyResources(Me.statusCombo, "statusCombo")
        Me.statusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.statusCombo.FormattingEnabled = True
        Me.statusCombo.Items.AddRange(New Object() {resources.GetString("statusCombo.Items")})
        Me.statusCombo.Name = "statusCombo"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'Panel4
        '
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel4.Controls.Add(Me.TableLayoutPanel1)
        Me.Panel4.Name = "Panel4"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Panel7, 5, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel6, 3, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel5, 4, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel3, 2, 0)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Panel7
        '
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Controls.Add(Me.searchbtn)
        Me.Panel7.Name = "Panel7"
        '
        'searchbtn
        '
        resources.ApplyResources(Me.searchbtn, "searchbtn")
        Me.searchbtn.AnimationHoverSpeed = 0.07!
        Me.searchbtn.AnimationSpeed = 0.03!
        Me.searchbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchbtn.BorderColor = System.Drawing.Color.Black
        Me.searchbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.searchbtn.FocusedColor = System.Drawing.Color.Empty
        Me.searchbtn.ForeColor = System.Drawing.Color.White
        Me.searchbtn.Image = Nothing
        Me.searchbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.searchbtn.Name = "searchbtn"
        Me.searchbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.searchbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.searchbtn.OnHoverImage = Nothing
        Me.searchbtn.OnPressedColor = System.Drawing.Color.Black
        Me.searchbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel6
        '
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Controls.Add(Me.wlakinclientCombo)
        Me.Panel6.Controls.Add(Me.Label4)
        Me.Panel6.Name = "Panel6"
        '
        'wlakinclientCombo
        '
        resources.ApplyResources(Me.wlakinclientCombo, "wlakinclientCombo")
        Me.wlakinclientCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.wlakinclientCombo.FormattingEnabled = True
        Me.wlakinclientCombo.Name = "wlakinclientCombo"
        Me.wlakinclientCombo.Sorted = True
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Name = "Label4"
        '
        'Panel5
        '
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.zatcainvoiceTypeCombo)
        Me.Panel2.Controls.Add(Me.Label2)
        Me.Panel2.Name = "Panel2"
        '
        'zatcainvoiceTypeCombo
        '
        resources.ApplyResources(Me.zatcainvoiceTypeCombo, "zatcainvoiceTypeCombo")
        Me.zatcainvoiceTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.zatcainvoiceTypeCombo.FormattingEnabled = True
        Me.zatcainvoiceTypeCombo.Items.AddRange(New Object() {resources.GetString("zatcainvoiceTypeCombo.Items"), resources.GetString("zatcainvoiceTypeCombo.Items1"), resources.GetString("zatcainvoiceTypeCombo.Items2"), resources.GetString("zatcainvoiceTypeCombo.Items3"), resources.GetString("zatcainvoiceTypeCombo.Items4")})
        Me.zatcainvoiceTypeCombo.Name = "zatcainvoiceTypeCombo"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Controls.Add(Me.client_combobox)
        Me.Panel3.Controls.Add(Me.Label3)
        Me.Panel3.Name = "Panel3"
        '
        'client_combobox
        '
        resources.ApplyResources(Me.client_combobox, "client_combobox")
        Me.client_combobox.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.client_combobox.FormattingEnabled = True
        Me.client_combobox.Name = "client_combobox"
        Me.client_combobox.Sorted = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'Panel8
        '
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Controls.Add(Me.records_Gridview)
        Me.Panel8.Name = "Panel8"
        '
        'records_Gridview
        '
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.selectAll, Me.Voucherno, Me.invType, Me.ZatcaInvoiceType, Me.ClientName, Me.invDate, Me.Netamount, Me.Submitteddate, Me.Status, Me.ResponseCode, Me.Submit})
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
        'selectAll
        '
        resources.ApplyResources(Me.selectAll, "selectAll")
        Me.selectAll.Name = "selectAll"
        '
        'Voucherno
        '
        Me.Voucherno.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Voucherno.FillWeight = 154.8493!
        resources.ApplyResources(Me.Voucherno, "Voucherno")
        Me.Voucherno.Name = "Voucherno"
        '
        'invType
        '
        Me.invType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.invType.FillWeight = 209.5969!
        resources.ApplyResources(Me.invType, "invType")
        Me.invType.Name = "invType"
        '
        'ZatcaInvoiceType
        '
        Me.ZatcaInvoiceType.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ZatcaInvoiceType.FillWeight = 587.6234!
        resources.ApplyResources(Me.ZatcaInvoiceType, "ZatcaInvoiceType")
        Me.ZatcaInvoiceType.Name = "ZatcaInvoiceType"
        '
        'ClientName
        '
        Me.ClientName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        Me.ClientName.FillWeight = 0.009331178!
        resources.ApplyResources(Me.ClientName, "ClientName")
        Me.ClientName.Name = "ClientName"
        '
        'invDate
        '
        Me.invDate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.invDate.FillWeight = 1.082181!
        resources.ApplyResources(Me.invDate, "invDate")
        Me.invDate.Name = "invDate"
        '
        'Netamount
        '
        Me.Netamount.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Netamount.FillWeight = 2.193859!
        resources.ApplyResources(Me.Netamount, "Netamount")
        Me.Netamount.Name = "Netamount"
        '
        'Submitteddate
        '
        Me.Submitteddate.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Submitteddate.FillWeight = 4.451597!
        resources.ApplyResources(Me.Submitteddate, "Submitteddate")
        Me.Submitteddate.Name = "Submitteddate"
        '
        'Status
        '
        Me.Status.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Status.FillWeight = 9.036901!
        resources.ApplyResources(Me.Status, "Status")
        Me.Status.Name = "Status"
        '
        'ResponseCode
        '
        Me.ResponseCode.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.ResponseCode.FillWeight = 18.33417!
        resources.ApplyResources(Me.ResponseCode, "ResponseCode")
        Me.ResponseCode.Name = "ResponseCode"
        '
        'Submit
        '
        Me.Submit.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.Submit.FillWeight = 12.82238!
        resources.ApplyResources(Me.Submit, "Submit")
        Me.Submit.Name = "Submit"
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Controls.Add(Me.Panel11)
        Me.Panel9.Controls.Add(Me.Panel10)
        Me.Panel9.Controls.Add(Me.exitBtn)
        Me.Panel9.Controls.Add(Me.submitBtn)
        Me.Panel9.Name = "Panel9"
        '
        'Panel11
        '
        resources.ApplyResources(Me.Panel11, "Panel11")
        Me.Panel11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel11.Controls.Add(Me.Label7)
        Me.Panel11.Controls.Add(Me.SalesReturnAmount_txt)
        Me.Panel11.Controls.Add(Me.Label10)
        Me.Panel11.Controls.Add(Me.No_of_Sales_Returns_txt)
        Me.Panel11.Name = "Panel11"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'SalesReturnAmount_txt
        '
        resources.ApplyResources(Me.SalesReturnAmount_txt, "SalesReturnAmount_txt")
        Me.SalesReturnAmount_txt.BaseColor = System.Drawing.Color.White
        Me.SalesReturnAmount_txt.BorderColor = System.Drawing.Color.Silver
        Me.SalesReturnAmount_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesReturnAmount_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.SalesReturnAmount_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SalesReturnAmount_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.SalesReturnAmount_txt.ForeColor = System.Drawing.Color.Black
        Me.SalesReturnAmount_txt.Name = "SalesReturnAmount_txt"
        Me.SalesReturnAmount_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.SalesReturnAmount_txt.ReadOnly = True
        Me.SalesReturnAmount_txt.SelectedText = ""
        Me.SalesReturnAmount_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'No_of_Sales_Returns_txt
        '
        resources.ApplyResources(Me.No_of_Sales_Returns_txt, "No_of_Sales_Returns_txt")
        Me.No_of_Sales_Returns_txt.BaseColor = System.Drawing.Color.White
        Me.No_of_Sales_Returns_txt.BorderColor = System.Drawing.Color.Silver
        Me.No_of_Sales_Returns_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.No_of_Sales_Returns_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.No_of_Sales_Returns_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.No_of_Sales_Returns_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.No_of_Sales_Returns_txt.ForeColor = System.Drawing.Color.Black
        Me.No_of_Sales_Returns_txt.Name = "No_of_Sales_Returns_txt"
        Me.No_of_Sales_Returns_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.No_of_Sales_Returns_txt.ReadOnly = True
        Me.No_of_Sales_Returns_txt.SelectedText = ""
        Me.No_of_Sales_Returns_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'Panel10
        '
        resources.ApplyResources(Me.Panel10, "Panel10")
        Me.Panel10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel10.Controls.Add(Me.Label5)
        Me.Panel10.Controls.Add(Me.Label6)
        Me.Panel10.Controls.Add(Me.SalesAmount_txt)
        Me.Panel10.Controls.Add(Me.No_of_Sales_txt)
        Me.Panel10.Name = "Panel10"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'SalesAmount_txt
        '
        resources.ApplyResources(Me.SalesAmount_txt, "SalesAmount_txt")
        Me.SalesAmount_txt.BaseColor = System.Drawing.Color.White
        Me.SalesAmount_txt.BorderColor = System.Drawing.Color.Silver
        Me.SalesAmount_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.SalesAmount_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.SalesAmount_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.SalesAmount_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.SalesAmount_txt.ForeColor = System.Drawing.Color.Black
        Me.SalesAmount_txt.Name = "SalesAmount_txt"
        Me.SalesAmount_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.SalesAmount_txt.ReadOnly = True
        Me.SalesAmount_txt.SelectedText = ""
        Me.SalesAmount_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'No_of_Sales_txt
        '
        resources.ApplyResources(Me.No_of_Sales_txt, "No_of_Sales_txt")
        Me.No_of_Sales_txt.BaseColor = System.Drawing.Color.White
        Me.No_of_Sales_txt.BorderColor = System.Drawing.Color.Silver
        Me.No_of_Sales_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.No_of_Sales_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.No_of_Sales_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.No_of_Sales_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.No_of_Sales_txt.ForeColor = System.Drawing.Color.Black
        Me.No_of_Sales_txt.Name = "No_of_Sales_txt"
        Me.No_of_Sales_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.No_of_Sales_txt.ReadOnly = True
        Me.No_of_Sales_txt.SelectedText = ""
        Me.No_of_Sales_txt.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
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
        'submitBtn
        '
        resources.ApplyResources(Me.submitBtn, "submitBtn")
        Me.submitBtn.AnimationHoverSpeed = 0.07!
        Me.submitBtn.AnimationSpeed = 0.03!
        Me.submitBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.submitBtn.BorderColor = System.Drawing.Color.Black
        Me.submitBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.submitBtn.FocusedColor = System.Drawing.Color.Empty
        Me.submitBtn.ForeColor = System.Drawing.Color.White
        Me.submitBtn.Image = Nothing
        Me.submitBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.submitBtn.Name = "submitBtn"
        Me.submitBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.submitBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.submitBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.submitBtn.OnHoverImage = Nothing
        Me.submitBtn.OnPressedColor = System.Drawing.Color.Black
        Me.submitBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Guna2ProgressBar1
        '
        resources.ApplyResources(Me.Guna2ProgressBar1, "Guna2ProgressBar1")
        Me.Guna2ProgressBar1.GradientMode = System.Drawing.Drawing2D.LinearGradientMode.Horizontal
        Me.Guna2ProgressBar1.Name = "Guna2ProgressBar1"
        Me.Guna2ProgressBar1.ShadowDecoration.Parent = Me.Guna2ProgressBar1
        Me.Guna2ProgressBar1.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SystemDefault
        '
        'Zatca_invoice
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Guna2ProgressBar1)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "Zatca_invoice"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel9.ResumeLayout(False)
        Me.Panel11.ResumeLayout(False)
        Me.Panel11.PerformLayout()
        Me.Panel10.ResumeLayout(False)
        Me.Panel10.PerformLayout()
        Me.ResumeLayout(False)

End Sub
    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel6 As Panel
    Friend WithEvents wlakinclientCombo As ComboBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Panel5 As Panel
    Friend WithEvents Panel3 As Panel
    Friend WithEvents client_combobox As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents zatcainvoiceTypeCombo As ComboBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel1 As Panel
    Friend WithEvents statusCombo As ComboBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents searchbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Panel7 As Panel
    Friend WithEvents Panel8 As Panel
    Friend WithEvents Panel9 As Panel
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents exitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents submitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Guna2ProgressBar1 As Guna.UI2.WinForms.Guna2ProgressBar
    Friend WithEvents selectAll As DataGridViewCheckBoxColumn
    Friend WithEvents Voucherno As DataGridViewTextBoxColumn
    Friend WithEvents invType As DataGridViewTextBoxColumn
    Friend WithEvents ZatcaInvoiceType As DataGridViewTextBoxColumn
    Friend WithEvents ClientName As DataGridViewTextBoxColumn
    Friend WithEvents invDate As DataGridViewTextBoxColumn
    Friend WithEvents Netamount As DataGridViewTextBoxColumn
    Friend WithEvents Submitteddate As DataGridViewTextBoxColumn
    Friend WithEvents Status As DataGridViewTextBoxColumn
    Friend WithEvents ResponseCode As DataGridViewTextBoxColumn
    Friend WithEvents Submit As DataGridViewButtonColumn
    Friend WithEvents Panel11 As Panel
    Friend WithEvents Label7 As Label
    Friend WithEvents SalesReturnAmount_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents No_of_Sales_Returns_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents Panel10 As Panel
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents SalesAmount_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents No_of_Sales_txt As Guna.UI.WinForms.GunaTextBox
End Class
