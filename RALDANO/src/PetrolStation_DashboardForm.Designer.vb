<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class PetrolStation_DashboardForm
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

    Friend WithEvents Headerlabel As Label
    Friend WithEvents PanelKpi As TableLayoutPanel
    Friend WithEvents cardSales As Panel
    Friend WithEvents lblTodaySalesTitle As Label
    Friend WithEvents lblTodaySalesVal As Label
    Friend WithEvents lblTodaySalesSub As Label
    Friend WithEvents cardPurchases As Panel
    Friend WithEvents lblTodayPurchTitle As Label
    Friend WithEvents lblTodayPurchVal As Label
    Friend WithEvents lblTodayPurchSub As Label
    Friend WithEvents cardPumps As Panel
    Friend WithEvents lblPumpsTitle As Label
    Friend WithEvents lblPumpsVal As Label
    Friend WithEvents lblPumpsSub As Label
    Friend WithEvents cardLowStock As Panel
    Friend WithEvents lblLowTanksTitle As Label
    Friend WithEvents lblLowTanksVal As Label
    Friend WithEvents lblLowTanksSub As Label
    Friend WithEvents GroupActions As GroupBox
    Friend WithEvents btnFuelSale As Button
    Friend WithEvents btnFuelPurchase As Button
    Friend WithEvents btnTankStock As Button
    Friend WithEvents btnFuelPrice As Button
    Friend WithEvents btnSalesReport As Button
    Friend WithEvents btnMeterReading As Button
    Friend WithEvents refreshbtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents SplitGrids As TableLayoutPanel
    Friend WithEvents PanelTanks As Panel
    Friend WithEvents lblTanksGridTitle As Label
    Friend WithEvents tanks_Gridview As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents PanelSales As Panel
    Friend WithEvents lblSalesGridTitle As Label
    Friend WithEvents sales_Gridview As Guna.UI.WinForms.GunaDataGridView

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PetrolStation_DashboardForm))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.PanelKpi = New System.Windows.Forms.TableLayoutPanel()
        Me.cardSales = New System.Windows.Forms.Panel()
        Me.lblTodaySalesTitle = New System.Windows.Forms.Label()
        Me.lblTodaySalesVal = New System.Windows.Forms.Label()
        Me.lblTodaySalesSub = New System.Windows.Forms.Label()
        Me.cardPurchases = New System.Windows.Forms.Panel()
        Me.lblTodayPurchTitle = New System.Windows.Forms.Label()
        Me.lblTodayPurchVal = New System.Windows.Forms.Label()
        Me.lblTodayPurchSub = New System.Windows.Forms.Label()
        Me.cardPumps = New System.Windows.Forms.Panel()
        Me.lblPumpsTitle = New System.Windows.Forms.Label()
        Me.lblPumpsVal = New System.Windows.Forms.Label()
        Me.lblPumpsSub = New System.Windows.Forms.Label()
        Me.cardLowStock = New System.Windows.Forms.Panel()
        Me.lblLowTanksTitle = New System.Windows.Forms.Label()
        Me.lblLowTanksVal = New System.Windows.Forms.Label()
        Me.lblLowTanksSub = New System.Windows.Forms.Label()
        Me.GroupActions = New System.Windows.Forms.GroupBox()
        Me.btnFuelSale = New System.Windows.Forms.Button()
        Me.btnFuelPurchase = New System.Windows.Forms.Button()
        Me.btnTankStock = New System.Windows.Forms.Button()
        Me.btnFuelPrice = New System.Windows.Forms.Button()
        Me.btnSalesReport = New System.Windows.Forms.Button()
        Me.btnMeterReading = New System.Windows.Forms.Button()
        Me.refreshbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.SplitGrids = New System.Windows.Forms.TableLayoutPanel()
        Me.PanelTanks = New System.Windows.Forms.Panel()
        Me.tanks_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.lblTanksGridTitle = New System.Windows.Forms.Label()
        Me.PanelSales = New System.Windows.Forms.Panel()
        Me.sales_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.lblSalesGridTitle = New System.Windows.Forms.Label()
        Me.Paneltank = New System.Windows.Forms.Panel()
        Me.PanelKpi.SuspendLayout()
        Me.cardSales.SuspendLayout()
        Me.cardPurchases.SuspendLayout()
        Me.cardPumps.SuspendLayout()
        Me.cardLowStock.SuspendLayout()
        Me.GroupActions.SuspendLayout()
        Me.SplitGrids.SuspendLayout()
        Me.PanelTanks.SuspendLayout()
        CType(Me.tanks_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSales.SuspendLayout()
        CType(Me.sales_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Font = New System.Drawing.Font("Segoe UI", 14.0!, System.Drawing.FontStyle.Bold)
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(1240, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Petrol Station Dashboard"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PanelKpi
        '
        Me.PanelKpi.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.PanelKpi.ColumnCount = 4
        Me.PanelKpi.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PanelKpi.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PanelKpi.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PanelKpi.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 25.0!))
        Me.PanelKpi.Controls.Add(Me.cardSales, 0, 0)
        Me.PanelKpi.Controls.Add(Me.cardPurchases, 1, 0)
        Me.PanelKpi.Controls.Add(Me.cardPumps, 2, 0)
        Me.PanelKpi.Controls.Add(Me.cardLowStock, 3, 0)
        Me.PanelKpi.Location = New System.Drawing.Point(12, 52)
        Me.PanelKpi.Name = "PanelKpi"
        Me.PanelKpi.RowCount = 1
        Me.PanelKpi.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.PanelKpi.Size = New System.Drawing.Size(1216, 96)
        Me.PanelKpi.TabIndex = 1
        '
        'cardSales
        '
        Me.cardSales.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cardSales.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cardSales.Controls.Add(Me.lblTodaySalesTitle)
        Me.cardSales.Controls.Add(Me.lblTodaySalesVal)
        Me.cardSales.Controls.Add(Me.lblTodaySalesSub)
        Me.cardSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cardSales.Location = New System.Drawing.Point(4, 4)
        Me.cardSales.Margin = New System.Windows.Forms.Padding(4)
        Me.cardSales.Name = "cardSales"
        Me.cardSales.Size = New System.Drawing.Size(296, 88)
        Me.cardSales.TabIndex = 0
        '
        'lblTodaySalesTitle
        '
        Me.lblTodaySalesTitle.AutoSize = True
        Me.lblTodaySalesTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTodaySalesTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(60, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(90, Byte), Integer))
        Me.lblTodaySalesTitle.Location = New System.Drawing.Point(10, 8)
        Me.lblTodaySalesTitle.Name = "lblTodaySalesTitle"
        Me.lblTodaySalesTitle.Size = New System.Drawing.Size(78, 15)
        Me.lblTodaySalesTitle.TabIndex = 0
        Me.lblTodaySalesTitle.Text = "Today's Sales"
        '
        'lblTodaySalesVal
        '
        Me.lblTodaySalesVal.AutoSize = True
        Me.lblTodaySalesVal.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblTodaySalesVal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(40, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(200, Byte), Integer))
        Me.lblTodaySalesVal.Location = New System.Drawing.Point(10, 30)
        Me.lblTodaySalesVal.Name = "lblTodaySalesVal"
        Me.lblTodaySalesVal.Size = New System.Drawing.Size(58, 30)
        Me.lblTodaySalesVal.TabIndex = 1
        Me.lblTodaySalesVal.Text = "0.00"
        '
        'lblTodaySalesSub
        '
        Me.lblTodaySalesSub.AutoSize = True
        Me.lblTodaySalesSub.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.lblTodaySalesSub.ForeColor = System.Drawing.Color.DimGray
        Me.lblTodaySalesSub.Location = New System.Drawing.Point(10, 64)
        Me.lblTodaySalesSub.Name = "lblTodaySalesSub"
        Me.lblTodaySalesSub.Size = New System.Drawing.Size(37, 15)
        Me.lblTodaySalesSub.TabIndex = 2
        Me.lblTodaySalesSub.Text = "0.00 L"
        '
        'cardPurchases
        '
        Me.cardPurchases.BackColor = System.Drawing.Color.FromArgb(CType(CType(240, Byte), Integer), CType(CType(252, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.cardPurchases.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cardPurchases.Controls.Add(Me.lblTodayPurchTitle)
        Me.cardPurchases.Controls.Add(Me.lblTodayPurchVal)
        Me.cardPurchases.Controls.Add(Me.lblTodayPurchSub)
        Me.cardPurchases.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cardPurchases.Location = New System.Drawing.Point(308, 4)
        Me.cardPurchases.Margin = New System.Windows.Forms.Padding(4)
        Me.cardPurchases.Name = "cardPurchases"
        Me.cardPurchases.Size = New System.Drawing.Size(296, 88)
        Me.cardPurchases.TabIndex = 1
        '
        'lblTodayPurchTitle
        '
        Me.lblTodayPurchTitle.AutoSize = True
        Me.lblTodayPurchTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblTodayPurchTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(50, Byte), Integer), CType(CType(80, Byte), Integer), CType(CType(60, Byte), Integer))
        Me.lblTodayPurchTitle.Location = New System.Drawing.Point(10, 8)
        Me.lblTodayPurchTitle.Name = "lblTodayPurchTitle"
        Me.lblTodayPurchTitle.Size = New System.Drawing.Size(105, 15)
        Me.lblTodayPurchTitle.TabIndex = 0
        Me.lblTodayPurchTitle.Text = "Today's Purchases"
        '
        'lblTodayPurchVal
        '
        Me.lblTodayPurchVal.AutoSize = True
        Me.lblTodayPurchVal.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblTodayPurchVal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(20, Byte), Integer), CType(CType(140, Byte), Integer), CType(CType(75, Byte), Integer))
        Me.lblTodayPurchVal.Location = New System.Drawing.Point(10, 30)
        Me.lblTodayPurchVal.Name = "lblTodayPurchVal"
        Me.lblTodayPurchVal.Size = New System.Drawing.Size(58, 30)
        Me.lblTodayPurchVal.TabIndex = 1
        Me.lblTodayPurchVal.Text = "0.00"
        '
        'lblTodayPurchSub
        '
        Me.lblTodayPurchSub.AutoSize = True
        Me.lblTodayPurchSub.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.lblTodayPurchSub.ForeColor = System.Drawing.Color.DimGray
        Me.lblTodayPurchSub.Location = New System.Drawing.Point(10, 64)
        Me.lblTodayPurchSub.Name = "lblTodayPurchSub"
        Me.lblTodayPurchSub.Size = New System.Drawing.Size(37, 15)
        Me.lblTodayPurchSub.TabIndex = 2
        Me.lblTodayPurchSub.Text = "0.00 L"
        '
        'cardPumps
        '
        Me.cardPumps.BackColor = System.Drawing.Color.FromArgb(CType(CType(248, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.cardPumps.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cardPumps.Controls.Add(Me.lblPumpsTitle)
        Me.cardPumps.Controls.Add(Me.lblPumpsVal)
        Me.cardPumps.Controls.Add(Me.lblPumpsSub)
        Me.cardPumps.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cardPumps.Location = New System.Drawing.Point(612, 4)
        Me.cardPumps.Margin = New System.Windows.Forms.Padding(4)
        Me.cardPumps.Name = "cardPumps"
        Me.cardPumps.Size = New System.Drawing.Size(296, 88)
        Me.cardPumps.TabIndex = 2
        '
        'lblPumpsTitle
        '
        Me.lblPumpsTitle.AutoSize = True
        Me.lblPumpsTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblPumpsTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(70, Byte), Integer), CType(CType(55, Byte), Integer), CType(CType(110, Byte), Integer))
        Me.lblPumpsTitle.Location = New System.Drawing.Point(10, 8)
        Me.lblPumpsTitle.Name = "lblPumpsTitle"
        Me.lblPumpsTitle.Size = New System.Drawing.Size(83, 15)
        Me.lblPumpsTitle.TabIndex = 0
        Me.lblPumpsTitle.Text = "Active Pumps"
        '
        'lblPumpsVal
        '
        Me.lblPumpsVal.AutoSize = True
        Me.lblPumpsVal.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblPumpsVal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblPumpsVal.Location = New System.Drawing.Point(10, 30)
        Me.lblPumpsVal.Name = "lblPumpsVal"
        Me.lblPumpsVal.Size = New System.Drawing.Size(26, 30)
        Me.lblPumpsVal.TabIndex = 1
        Me.lblPumpsVal.Text = "0"
        '
        'lblPumpsSub
        '
        Me.lblPumpsSub.AutoSize = True
        Me.lblPumpsSub.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.lblPumpsSub.ForeColor = System.Drawing.Color.DimGray
        Me.lblPumpsSub.Location = New System.Drawing.Point(10, 64)
        Me.lblPumpsSub.Name = "lblPumpsSub"
        Me.lblPumpsSub.Size = New System.Drawing.Size(56, 15)
        Me.lblPumpsSub.TabIndex = 2
        Me.lblPumpsSub.Text = "0 Nozzles"
        '
        'cardLowStock
        '
        Me.cardLowStock.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(246, Byte), Integer), CType(CType(242, Byte), Integer))
        Me.cardLowStock.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cardLowStock.Controls.Add(Me.lblLowTanksTitle)
        Me.cardLowStock.Controls.Add(Me.lblLowTanksVal)
        Me.cardLowStock.Controls.Add(Me.lblLowTanksSub)
        Me.cardLowStock.Dock = System.Windows.Forms.DockStyle.Fill
        Me.cardLowStock.Location = New System.Drawing.Point(916, 4)
        Me.cardLowStock.Margin = New System.Windows.Forms.Padding(4)
        Me.cardLowStock.Name = "cardLowStock"
        Me.cardLowStock.Size = New System.Drawing.Size(296, 88)
        Me.cardLowStock.TabIndex = 3
        '
        'lblLowTanksTitle
        '
        Me.lblLowTanksTitle.AutoSize = True
        Me.lblLowTanksTitle.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblLowTanksTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(130, Byte), Integer), CType(CType(50, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.lblLowTanksTitle.Location = New System.Drawing.Point(10, 8)
        Me.lblLowTanksTitle.Name = "lblLowTanksTitle"
        Me.lblLowTanksTitle.Size = New System.Drawing.Size(99, 15)
        Me.lblLowTanksTitle.TabIndex = 0
        Me.lblLowTanksTitle.Text = "Low Stock Tanks"
        '
        'lblLowTanksVal
        '
        Me.lblLowTanksVal.AutoSize = True
        Me.lblLowTanksVal.Font = New System.Drawing.Font("Segoe UI", 16.0!, System.Drawing.FontStyle.Bold)
        Me.lblLowTanksVal.ForeColor = System.Drawing.Color.FromArgb(CType(CType(200, Byte), Integer), CType(CType(60, Byte), Integer), CType(CType(30, Byte), Integer))
        Me.lblLowTanksVal.Location = New System.Drawing.Point(10, 30)
        Me.lblLowTanksVal.Name = "lblLowTanksVal"
        Me.lblLowTanksVal.Size = New System.Drawing.Size(26, 30)
        Me.lblLowTanksVal.TabIndex = 1
        Me.lblLowTanksVal.Text = "0"
        '
        'lblLowTanksSub
        '
        Me.lblLowTanksSub.AutoSize = True
        Me.lblLowTanksSub.Font = New System.Drawing.Font("Segoe UI", 8.5!)
        Me.lblLowTanksSub.ForeColor = System.Drawing.Color.DimGray
        Me.lblLowTanksSub.Location = New System.Drawing.Point(10, 64)
        Me.lblLowTanksSub.Name = "lblLowTanksSub"
        Me.lblLowTanksSub.Size = New System.Drawing.Size(73, 15)
        Me.lblLowTanksSub.TabIndex = 2
        Me.lblLowTanksSub.Text = "0 Total Tanks"
        '
        'GroupActions
        '
        Me.GroupActions.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupActions.BackColor = System.Drawing.Color.Transparent
        Me.GroupActions.Controls.Add(Me.btnFuelSale)
        Me.GroupActions.Controls.Add(Me.btnFuelPurchase)
        Me.GroupActions.Controls.Add(Me.btnTankStock)
        Me.GroupActions.Controls.Add(Me.btnFuelPrice)
        Me.GroupActions.Controls.Add(Me.btnSalesReport)
        Me.GroupActions.Controls.Add(Me.btnMeterReading)
        Me.GroupActions.Controls.Add(Me.refreshbtn)
        Me.GroupActions.Controls.Add(Me.exitbtn)
        Me.GroupActions.Location = New System.Drawing.Point(12, 309)
        Me.GroupActions.Name = "GroupActions"
        Me.GroupActions.Size = New System.Drawing.Size(1216, 56)
        Me.GroupActions.TabIndex = 2
        Me.GroupActions.TabStop = False
        '
        'btnFuelSale
        '
        Me.btnFuelSale.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnFuelSale.Location = New System.Drawing.Point(12, 14)
        Me.btnFuelSale.Name = "btnFuelSale"
        Me.btnFuelSale.Size = New System.Drawing.Size(120, 32)
        Me.btnFuelSale.TabIndex = 0
        Me.btnFuelSale.Text = "Fuel Sale"
        Me.btnFuelSale.UseVisualStyleBackColor = True
        '
        'btnFuelPurchase
        '
        Me.btnFuelPurchase.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnFuelPurchase.Location = New System.Drawing.Point(140, 14)
        Me.btnFuelPurchase.Name = "btnFuelPurchase"
        Me.btnFuelPurchase.Size = New System.Drawing.Size(125, 32)
        Me.btnFuelPurchase.TabIndex = 1
        Me.btnFuelPurchase.Text = "Fuel Purchase"
        Me.btnFuelPurchase.UseVisualStyleBackColor = True
        '
        'btnTankStock
        '
        Me.btnTankStock.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnTankStock.Location = New System.Drawing.Point(273, 14)
        Me.btnTankStock.Name = "btnTankStock"
        Me.btnTankStock.Size = New System.Drawing.Size(120, 32)
        Me.btnTankStock.TabIndex = 2
        Me.btnTankStock.Text = "Tank Stock"
        Me.btnTankStock.UseVisualStyleBackColor = True
        '
        'btnFuelPrice
        '
        Me.btnFuelPrice.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnFuelPrice.Location = New System.Drawing.Point(401, 14)
        Me.btnFuelPrice.Name = "btnFuelPrice"
        Me.btnFuelPrice.Size = New System.Drawing.Size(120, 32)
        Me.btnFuelPrice.TabIndex = 3
        Me.btnFuelPrice.Text = "Fuel Price"
        Me.btnFuelPrice.UseVisualStyleBackColor = True
        '
        'btnSalesReport
        '
        Me.btnSalesReport.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnSalesReport.Location = New System.Drawing.Point(529, 14)
        Me.btnSalesReport.Name = "btnSalesReport"
        Me.btnSalesReport.Size = New System.Drawing.Size(125, 32)
        Me.btnSalesReport.TabIndex = 4
        Me.btnSalesReport.Text = "Sales Report"
        Me.btnSalesReport.UseVisualStyleBackColor = True
        '
        'btnMeterReading
        '
        Me.btnMeterReading.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.btnMeterReading.Location = New System.Drawing.Point(662, 14)
        Me.btnMeterReading.Name = "btnMeterReading"
        Me.btnMeterReading.Size = New System.Drawing.Size(130, 32)
        Me.btnMeterReading.TabIndex = 5
        Me.btnMeterReading.Text = "Meter Reading"
        Me.btnMeterReading.UseVisualStyleBackColor = True
        '
        'refreshbtn
        '
        Me.refreshbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.refreshbtn.Location = New System.Drawing.Point(805, 14)
        Me.refreshbtn.Name = "refreshbtn"
        Me.refreshbtn.Size = New System.Drawing.Size(115, 32)
        Me.refreshbtn.TabIndex = 6
        Me.refreshbtn.Text = "Refresh"
        Me.refreshbtn.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        Me.exitbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!, System.Drawing.FontStyle.Bold)
        Me.exitbtn.Location = New System.Drawing.Point(928, 14)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(115, 32)
        Me.exitbtn.TabIndex = 7
        Me.exitbtn.Text = "Close"
        Me.exitbtn.UseVisualStyleBackColor = True
        '
        'SplitGrids
        '
        Me.SplitGrids.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.SplitGrids.ColumnCount = 2
        Me.SplitGrids.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SplitGrids.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.SplitGrids.Controls.Add(Me.PanelTanks, 0, 0)
        Me.SplitGrids.Controls.Add(Me.PanelSales, 1, 0)
        Me.SplitGrids.Location = New System.Drawing.Point(12, 368)
        Me.SplitGrids.Name = "SplitGrids"
        Me.SplitGrids.RowCount = 1
        Me.SplitGrids.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 100.0!))
        Me.SplitGrids.Size = New System.Drawing.Size(1216, 340)
        Me.SplitGrids.TabIndex = 3
        '
        'PanelTanks
        '
        Me.PanelTanks.Controls.Add(Me.tanks_Gridview)
        Me.PanelTanks.Controls.Add(Me.lblTanksGridTitle)
        Me.PanelTanks.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelTanks.Location = New System.Drawing.Point(3, 3)
        Me.PanelTanks.Name = "PanelTanks"
        Me.PanelTanks.Size = New System.Drawing.Size(602, 334)
        Me.PanelTanks.TabIndex = 0
        '
        'tanks_Gridview
        '
        Me.tanks_Gridview.AllowUserToAddRows = False
        Me.tanks_Gridview.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.BackColor = System.Drawing.Color.White
        Me.tanks_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.tanks_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.tanks_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.tanks_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.tanks_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.tanks_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle6.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle6.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle6.ForeColor = System.Drawing.Color.White
        Me.tanks_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle6
        Me.tanks_Gridview.ColumnHeadersHeight = 30
        Me.tanks_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tanks_Gridview.DefaultCellStyle = DataGridViewCellStyle1
        Me.tanks_Gridview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tanks_Gridview.EnableHeadersVisualStyles = False
        Me.tanks_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tanks_Gridview.Location = New System.Drawing.Point(0, 24)
        Me.tanks_Gridview.Name = "tanks_Gridview"
        Me.tanks_Gridview.ReadOnly = True
        Me.tanks_Gridview.RowHeadersVisible = False
        Me.tanks_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.tanks_Gridview.Size = New System.Drawing.Size(602, 310)
        Me.tanks_Gridview.TabIndex = 0
        Me.tanks_Gridview.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.tanks_Gridview.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.tanks_Gridview.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.tanks_Gridview.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.tanks_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.tanks_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.tanks_Gridview.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.tanks_Gridview.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tanks_Gridview.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tanks_Gridview.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.tanks_Gridview.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.tanks_Gridview.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.tanks_Gridview.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.tanks_Gridview.ThemeStyle.HeaderStyle.Height = 30
        Me.tanks_Gridview.ThemeStyle.ReadOnly = True
        Me.tanks_Gridview.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.tanks_Gridview.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.tanks_Gridview.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.tanks_Gridview.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.tanks_Gridview.ThemeStyle.RowsStyle.Height = 22
        Me.tanks_Gridview.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tanks_Gridview.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'lblTanksGridTitle
        '
        Me.lblTanksGridTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblTanksGridTitle.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblTanksGridTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblTanksGridTitle.Name = "lblTanksGridTitle"
        Me.lblTanksGridTitle.Size = New System.Drawing.Size(602, 24)
        Me.lblTanksGridTitle.TabIndex = 1
        Me.lblTanksGridTitle.Text = "Tank Stock Levels"
        '
        'PanelSales
        '
        Me.PanelSales.Controls.Add(Me.sales_Gridview)
        Me.PanelSales.Controls.Add(Me.lblSalesGridTitle)
        Me.PanelSales.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelSales.Location = New System.Drawing.Point(611, 3)
        Me.PanelSales.Name = "PanelSales"
        Me.PanelSales.Size = New System.Drawing.Size(602, 334)
        Me.PanelSales.TabIndex = 1
        '
        'sales_Gridview
        '
        Me.sales_Gridview.AllowUserToAddRows = False
        Me.sales_Gridview.AllowUserToDeleteRows = False
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.White
        Me.sales_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle2
        Me.sales_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.sales_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.sales_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.sales_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.sales_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.White
        Me.sales_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.sales_Gridview.ColumnHeadersHeight = 30
        Me.sales_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.sales_Gridview.DefaultCellStyle = DataGridViewCellStyle4
        Me.sales_Gridview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.sales_Gridview.EnableHeadersVisualStyles = False
        Me.sales_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sales_Gridview.Location = New System.Drawing.Point(0, 24)
        Me.sales_Gridview.Name = "sales_Gridview"
        Me.sales_Gridview.ReadOnly = True
        Me.sales_Gridview.RowHeadersVisible = False
        Me.sales_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.sales_Gridview.Size = New System.Drawing.Size(602, 310)
        Me.sales_Gridview.TabIndex = 0
        Me.sales_Gridview.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.sales_Gridview.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.sales_Gridview.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.sales_Gridview.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.sales_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.sales_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.sales_Gridview.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.sales_Gridview.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sales_Gridview.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sales_Gridview.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.sales_Gridview.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.sales_Gridview.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.sales_Gridview.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.sales_Gridview.ThemeStyle.HeaderStyle.Height = 30
        Me.sales_Gridview.ThemeStyle.ReadOnly = True
        Me.sales_Gridview.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.sales_Gridview.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.sales_Gridview.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.sales_Gridview.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.sales_Gridview.ThemeStyle.RowsStyle.Height = 22
        Me.sales_Gridview.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.sales_Gridview.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'lblSalesGridTitle
        '
        Me.lblSalesGridTitle.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblSalesGridTitle.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblSalesGridTitle.Location = New System.Drawing.Point(0, 0)
        Me.lblSalesGridTitle.Name = "lblSalesGridTitle"
        Me.lblSalesGridTitle.Size = New System.Drawing.Size(602, 24)
        Me.lblSalesGridTitle.TabIndex = 1
        Me.lblSalesGridTitle.Text = "Today's Recent Sales"
        '
        'Paneltank
        '
        Me.Paneltank.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Paneltank.Location = New System.Drawing.Point(12, 155)
        Me.Paneltank.Name = "Paneltank"
        Me.Paneltank.Size = New System.Drawing.Size(1216, 148)
        Me.Paneltank.TabIndex = 4
        '
        'PetrolStation_DashboardForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1240, 720)
        Me.Controls.Add(Me.Paneltank)
        Me.Controls.Add(Me.SplitGrids)
        Me.Controls.Add(Me.GroupActions)
        Me.Controls.Add(Me.PanelKpi)
        Me.Controls.Add(Me.Headerlabel)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "PetrolStation_DashboardForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Petrol Station Dashboard"
        Me.PanelKpi.ResumeLayout(False)
        Me.cardSales.ResumeLayout(False)
        Me.cardSales.PerformLayout()
        Me.cardPurchases.ResumeLayout(False)
        Me.cardPurchases.PerformLayout()
        Me.cardPumps.ResumeLayout(False)
        Me.cardPumps.PerformLayout()
        Me.cardLowStock.ResumeLayout(False)
        Me.cardLowStock.PerformLayout()
        Me.GroupActions.ResumeLayout(False)
        Me.SplitGrids.ResumeLayout(False)
        Me.PanelTanks.ResumeLayout(False)
        CType(Me.tanks_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSales.ResumeLayout(False)
        CType(Me.sales_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Paneltank As Panel

End Class
