''' <summary>
''' Creates the petrol-station tables and a stock view in the application's SQL Server database when
''' they are missing. Table_Updation11_Petrolstation opens a connection owned by this class and then
''' calls one method per table. Each method writes its CREATE TABLE text into the shared strSQL
''' field and passes it to ExecuteCreateTableIfNotExists, which first asks INFORMATION_SCHEMA
''' through obj whether the table already has columns. Statements run on obj_new while objCon is
''' open and fall back to obj.execon otherwise. The last step drops and recreates the view that
''' derives each tank's current stock from the other tables.
''' </summary>
Public Class UpdateClass11_Petrolstation
    Dim obj As New Class1
    Dim objCon As New SqlClient.SqlConnection(obj.con.ConnectionString)
    Public obj_new As SqlClient.SqlCommand
    Dim strSQL As String

    ''' <summary>
    ''' Builds the connection again when it is Nothing, and builds obj too if needed, because a
    ''' SqlConnection cannot be created without a connection string. It then opens the connection
    ''' and makes sure obj_new is bound to it. It can be called repeatedly: an open connection and
    ''' an existing command are reused rather than replaced.
    ''' </summary>
    Public Sub InitializeConnection()

        If objCon Is Nothing Then

            If obj Is Nothing Then obj = New Class1

            objCon = New SqlClient.SqlConnection(obj.con.ConnectionString)
        End If

        ' Open is skipped when the connection is already open, because opening an open
        ' SqlConnection throws.
        If objCon.State <> ConnectionState.Open Then objCon.Open()

        If obj_new Is Nothing Then
            obj_new = objCon.CreateCommand
        Else
            ' An existing command is rebound because objCon may have been rebuilt above, and the
            ' old command could still point to the discarded connection.
            obj_new.Connection = objCon
        End If
    End Sub

    ''' <summary>
    ''' The view goes last because it reads tanks, fuel types, purchases, sales, pumps and dip
    ''' readings, and SQL Server will not create a view over missing tables. An exception skips
    ''' every remaining step, and the connection is still closed.
    ''' </summary>
    Sub Table_Updation11_Petrolstation()
        Try
            ' This must run first. Every step below checks objCon.State, and only an open
            ' connection sends its statements through obj_new instead of obj.execon.
            InitializeConnection()
            PetrolStation_FuelTypes()
            PetrolStation_FuelPriceHistory()
            PetrolStation_Tanks()
            PetrolStation_Pumps()
            PetrolStation_Nozzles()
            PetrolStation_Shifts()
            PetrolStation_FuelPurchases()
            PetrolStation_Sales()
            PetrolStation_TankDipReadings()
            PetrolStation_NozzleMeterReadings()
            PetrolStation_StockView()
        Catch ex As Exception
        Finally
            If objCon IsNot Nothing AndAlso objCon.State = ConnectionState.Open Then objCon.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Creates the table only when INFORMATION_SCHEMA.COLUMNS returns no rows for that name. For
    ''' example, an existing PetrolStation_Tanks returns 13 rows and is skipped. An existing table
    ''' is never altered, so a column added later to a CREATE text reaches only databases where the
    ''' table is new.
    ''' </summary>
    Private Sub ExecuteCreateTableIfNotExists(ByVal tableName As String, ByVal createSql As String)
        ' Single quotes in the name are doubled so that it stays inside the SQL string literal.
        ' The lookup filters only by table_name, so a table with that name in any schema counts as
        ' existing.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name = '" & Replace(tableName, "'", "''") & "'")
        If obj.dt.Rows.Count = 0 Then
            ' On the obj_new path a failing CREATE is swallowed here, so the remaining tables are
            ' still attempted. Errors on the obj.execon path are handled by execon.
            If Not IsNothing(obj_new) AndAlso Not IsNothing(objCon) AndAlso objCon.State = ConnectionState.Open Then
                obj_new.CommandText = createSql
                Try
                    obj_new.ExecuteNonQuery()
                Catch ex As Exception
                End Try
            Else
                obj.execon(createSql)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fuel types carry the selling and cost prices that the stock view exposes. FuelCode is UNIQUE
    ''' across the whole table, not per company or branch, and both prices must be zero or more.
    ''' </summary>
    Sub PetrolStation_FuelTypes()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_FuelTypes] (
    [Id] [int] IDENTITY(1,1) NOT NULL,
    [company] INT NULL,
    [branch] INT NULL,
    [FuelCode] NVARCHAR(20) NOT NULL UNIQUE,
    [FuelName] NVARCHAR(60) NOT NULL,
[FuelGrade] NVARCHAR(30) NULL,
    [UnitPrice] DECIMAL(18, 6) NOT NULL CHECK ([UnitPrice] >= 0),
    [CostPrice] DECIMAL(18, 6) NOT NULL CHECK ([CostPrice] >= 0),
    [vat_cgst_tax_id] [int] NULL,
    [sgst_tax_id] [int] NULL,
    [igst_tax_id] [int] NULL,
    [cess_tax_id] [int] NULL,
    [status] [int] NULL,
    [username] INT NULL,
    [editeddate] DATETIME NULL,
    [date] DATETIME NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_FuelTypes", strSQL)
        Try
            ' Raises the scale of UnitPrice and CostPrice to 6 only when UnitPrice has a scale
            ' below 6, so a table created with DECIMAL(10,3) is widened. The test checks UnitPrice
            ' alone but alters both columns. Once the scale is 6 the IF is false, so later runs do
            ' nothing.
            Dim sqlAlter As String = "IF EXISTS (SELECT 1 FROM INFORMATION_SCHEMA.COLUMNS WHERE TABLE_NAME = 'PetrolStation_FuelTypes' AND COLUMN_NAME = 'UnitPrice' AND NUMERIC_SCALE < 6) BEGIN ALTER TABLE [dbo].[PetrolStation_FuelTypes] ALTER COLUMN [UnitPrice] DECIMAL(18, 6) NOT NULL; ALTER TABLE [dbo].[PetrolStation_FuelTypes] ALTER COLUMN [CostPrice] DECIMAL(18, 6) NOT NULL; END"
            If Not IsNothing(obj_new) AndAlso Not IsNothing(objCon) AndAlso objCon.State = ConnectionState.Open Then
                obj_new.CommandText = sqlAlter
                obj_new.ExecuteNonQuery()
            Else
                obj.execon(sqlAlter)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' CurrentLevelLiters is used by the stock view as the opening level. Purchases, sales and dip
    ''' variances are added to it there, and it is never changed by them.
    ''' </summary>
    Sub PetrolStation_Tanks()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_Tanks] (
    [Id] [int] IDENTITY(1,1) NOT NULL,
    [company] INT NULL,
    [branch] INT NULL,
    [TankCode] NVARCHAR(20) NOT NULL,
    [TankName] NVARCHAR(60) NOT NULL,
    [FuelTypeID] [int] NULL,
    [CapacityLiters] DECIMAL(12, 2) NOT NULL,
    [CurrentLevelLiters] DECIMAL(12, 2) NOT NULL,
    [MinThresholdLiters] DECIMAL(12, 2) NOT NULL,
    [Status] NVARCHAR(20) NOT NULL,
    [username] INT NULL,
    [editeddate] DATETIME NULL,
    [date] DATETIME NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_Tanks", strSQL)
    End Sub

    ''' <summary>
    ''' TankID is the only link the stock view uses to charge sales to a tank. A pump with no TankID
    ''' makes its sales invisible in the stock figures.
    ''' </summary>
    Sub PetrolStation_Pumps()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_Pumps] (
    [Id] [int] IDENTITY(1,1) NOT NULL,
    [company] INT NULL,
    [branch] INT NULL,
    [PumpCode] NVARCHAR(20) NOT NULL,
    [PumpName] NVARCHAR(60) NOT NULL,
    [TankID] [int] NULL,
    [CurrentMeterReading] DECIMAL(14, 2) NOT NULL DEFAULT 0,
    [Status] NVARCHAR(20) NOT NULL,
    [username] INT NULL,
    [editeddate] DATETIME NULL,
    [date] DATETIME NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_Pumps", strSQL)
    End Sub

    Sub PetrolStation_Nozzles()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_Nozzles] (
    [Id] [int] IDENTITY(1,1) NOT NULL,
    [company] INT NULL,
    [branch] INT NULL,
    [NozzleCode] NVARCHAR(20) NOT NULL,
    [NozzleName] NVARCHAR(60) NOT NULL,
    [PumpID] INT NULL,
    [FuelTypeID] INT NULL,
    [CurrentMeterReading] DECIMAL(14, 2) NOT NULL DEFAULT 0,
    [Status] NVARCHAR(20) NOT NULL,
    [username] INT NULL,
    [editeddate] DATETIME NULL,
    [date] DATETIME NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_Nozzles", strSQL)
    End Sub

    Sub PetrolStation_Shifts()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_Shifts] (
    [Id] [int] IDENTITY(1,1) NOT NULL,
    [company] INT NULL,
    [branch] INT NULL,
    [ShiftName] NVARCHAR(50) NOT NULL,
    [AttendantID] [int] NULL,
    [PumpID] [int] NULL,
    [StartTime] DATETIME2 NOT NULL DEFAULT GETDATE(),
    [EndTime] DATETIME2 NULL,
    [OpeningMeter] DECIMAL(14, 2) NOT NULL,
    [ClosingMeter] DECIMAL(14, 2) NULL,
    [OpeningCash] DECIMAL(12, 2) NOT NULL DEFAULT 0,
    [ClosingCash] DECIMAL(12, 2) NULL,
    [ExpectedAmount] DECIMAL(12, 2) NULL,
    [ActualAmount] DECIMAL(12, 2) NULL,
    [Variance] DECIMAL(12, 2) NULL,
    [Status] NVARCHAR(20) NOT NULL,
    [financial_year] INT NULL,
    [username] INT NULL,
    [editeddate] DATETIME NULL,
    [date] DATETIME NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_Shifts", strSQL)
    End Sub

    ''' <summary>
    ''' The stock view sums QuantityLiters per TankID. A purchase with a NULL TankID lands in a
    ''' group that matches no tank.
    ''' </summary>
    Sub PetrolStation_FuelPurchases()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_FuelPurchases] (
    [Id] [int] IDENTITY(1,1) NOT NULL,
    [company] INT NULL,
    [branch] INT NULL,
    [voucher_no] [nvarchar](50) NULL,

    [date] DATETIME NULL,
    [clientID] INT NULL,
    [TankID] INT NULL,
[SupplierInvoiceNo] NVARCHAR(50) NULL,
[DeliveryNoteNo] NVARCHAR(50) NULL,
[VehicleNumber] NVARCHAR(30) NULL,
[DriverName] NVARCHAR(100) NULL,
    [QuantityLiters] DECIMAL(12, 2) NOT NULL,
    [UnitCost] DECIMAL(10, 3) NOT NULL,
     [sub_total] [decimal](18, 5) NULL,
    [discount_type] [decimal](18, 5) NULL,
    [discount_amt] [decimal](18, 5) NULL,
    [gross_amt] [decimal](18, 5) NULL,
    [vat_cgst_amount] [decimal](18, 5) NULL,
    [sgst_amount] [decimal](18, 5) NULL,
    [igst_amount] [decimal](18, 5) NULL,
    [cess_amount] [decimal](18, 5) NULL,
    [net_amt] [decimal](18, 5) NULL,
    [ReceivedBy] INT NULL,
    [Notes] NVARCHAR(250) NULL,
    [financial_year] INT NULL,
    [username] INT NULL,
    [editeddate] DATETIME NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_FuelPurchases", strSQL)
    End Sub

    ''' <summary>
    ''' Sales reach a tank only through PumpID and then PetrolStation_Pumps.TankID. NozzleID and
    ''' FuelTypeID are not used by the stock view, and the INNER JOIN drops any sale whose PumpID
    ''' matches no pump.
    ''' </summary>
    Sub PetrolStation_Sales()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_Sales] (
    [Id] [int] IDENTITY(1,1) NOT NULL,
    [company] INT NULL,
    [branch] INT NULL,
    [voucher_no] [nvarchar](50) NULL,
    [Date] DATETIME2 NOT NULL DEFAULT GETDATE(),
    [ShiftID] INT NULL,
    [PumpID] INT NULL,
    [NozzleID] INT NULL,
    [FuelTypeID] INT NULL,
    [clientID] INT NULL,
    [vehicle_no] NVARCHAR(30) NULL,
    [QuantityLiters] DECIMAL(12, 3) NOT NULL,
    [UnitPrice] DECIMAL(10, 3) NOT NULL,
    [sub_total] [decimal](18, 5) NULL,
    [discount_type] [decimal](18, 5) NULL,
    [discount_amt] [decimal](18, 5) NULL,
    [gross_amt] [decimal](18, 5) NULL,
    [vat_cgst_amount] [decimal](18, 5) NULL,
    [sgst_amount] [decimal](18, 5) NULL,
    [igst_amount] [decimal](18, 5) NULL,
    [cess_amount] [decimal](18, 5) NULL,
    [net_amt] [decimal](18, 5) NULL,
    [financial_year] INT NULL,
    [username] INT NULL,
    [editeddate] DATETIME NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_Sales", strSQL)
    End Sub

    ''' <summary>
    ''' VarianceLiters is added to stock as stored, so a positive value raises the computed level
    ''' and a negative value lowers it.
    ''' </summary>
    Sub PetrolStation_TankDipReadings()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_TankDipReadings] (
    [Id] [int] IDENTITY(1,1) NOT NULL,
    [company] INT NULL,
    [branch] INT NULL,
    [TankID] INT NULL,
    [date] DATETIME NULL,
    [SystemLevelLiters] DECIMAL(12, 2) NOT NULL,
    [PhysicalDipLiters] DECIMAL(12, 2) NOT NULL,
    [VarianceLiters] DECIMAL(12, 2) NOT NULL,
    [RecordedBy] INT NULL,
    [Notes] NVARCHAR(250) NULL,
    [financial_year] INT NULL,
    [username] INT NULL,
    [editeddate] DATETIME NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_TankDipReadings", strSQL)
    End Sub

    ''' <summary>
    ''' The view is dropped and then recreated, because CREATE VIEW fails when the view already
    ''' exists. Each run therefore installs the current definition. If the drop succeeds and the
    ''' create fails, no view exists until the next successful run.
    ''' </summary>
    Sub PetrolStation_StockView()
        Try
            ' OBJECT_ID with type 'V' matches only a view, so a table with the same name is never
            ' dropped.
            Dim dropViewSQL As String = "IF OBJECT_ID('dbo.petrol_station_stock', 'V') IS NOT NULL DROP VIEW [dbo].[petrol_station_stock]"
            ' Example: capacity 10000, opening level 2000, purchased 5000, sold 3500 and dip
            ' variance -100 give a stock of 3400, free capacity of 6600 and 34.00 percent. With a
            ' 4000 threshold, 3400 <= 4000 but is above 2000, so the status is LOW. A zero
            ' capacity gives 0 percent instead of dividing by zero.
            Dim createViewSQL As String = "
CREATE VIEW [dbo].[petrol_station_stock] AS
SELECT
    T.[Id] AS [TankId],
    T.[company],
    T.[branch],
    T.[TankCode],
    T.[TankName],
    T.[FuelTypeID],
    ISNULL(F.[FuelCode], '') AS [FuelCode],
    ISNULL(F.[FuelName], '') AS [FuelName],
    ISNULL(F.[FuelGrade], '') AS [FuelGrade],
    ISNULL(F.[UnitPrice], 0) AS [UnitPrice],
    ISNULL(F.[CostPrice], 0) AS [CostPrice],
    T.[CapacityLiters],
    T.[CurrentLevelLiters] AS [OpeningLevelLiters],
    T.[MinThresholdLiters],
    ISNULL(PUR.[TotalPurchasedLiters], 0) AS [TotalPurchasedLiters],
    ISNULL(SAL.[TotalSoldLiters], 0) AS [TotalSoldLiters],
    ISNULL(DIP.[TotalDipVarianceLiters], 0) AS [TotalDipVarianceLiters],
    (T.[CurrentLevelLiters] + ISNULL(PUR.[TotalPurchasedLiters], 0) - ISNULL(SAL.[TotalSoldLiters], 0) + ISNULL(DIP.[TotalDipVarianceLiters], 0)) AS [CurrentStockLiters],
    (T.[CapacityLiters] - (T.[CurrentLevelLiters] + ISNULL(PUR.[TotalPurchasedLiters], 0) - ISNULL(SAL.[TotalSoldLiters], 0) + ISNULL(DIP.[TotalDipVarianceLiters], 0))) AS [FreeCapacityLiters],
    CASE
        WHEN T.[CapacityLiters] > 0 THEN
            ROUND(((T.[CurrentLevelLiters] + ISNULL(PUR.[TotalPurchasedLiters], 0) - ISNULL(SAL.[TotalSoldLiters], 0) + ISNULL(DIP.[TotalDipVarianceLiters], 0)) * 100.0) / T.[CapacityLiters], 2)
        ELSE 0
    END AS [StockPercent],
    CASE
        WHEN (T.[CurrentLevelLiters] + ISNULL(PUR.[TotalPurchasedLiters], 0) - ISNULL(SAL.[TotalSoldLiters], 0) + ISNULL(DIP.[TotalDipVarianceLiters], 0)) <= (T.[MinThresholdLiters] * 0.5) THEN 'CRITICAL'
        WHEN (T.[CurrentLevelLiters] + ISNULL(PUR.[TotalPurchasedLiters], 0) - ISNULL(SAL.[TotalSoldLiters], 0) + ISNULL(DIP.[TotalDipVarianceLiters], 0)) <= T.[MinThresholdLiters] THEN 'LOW'
        ELSE 'NORMAL'
    END AS [StockStatus],
    T.[Status]
FROM [dbo].[PetrolStation_Tanks] T
LEFT JOIN [dbo].[PetrolStation_FuelTypes] F
    ON T.[FuelTypeID] = F.[Id]
LEFT JOIN (
    SELECT [TankID], SUM(ISNULL([QuantityLiters], 0)) AS [TotalPurchasedLiters]
    FROM [dbo].[PetrolStation_FuelPurchases]
    GROUP BY [TankID]
) PUR ON T.[Id] = PUR.[TankID]
LEFT JOIN (
    SELECT P.[TankID], SUM(ISNULL(S.[QuantityLiters], 0)) AS [TotalSoldLiters]
    FROM [dbo].[PetrolStation_Sales] S
    INNER JOIN [dbo].[PetrolStation_Pumps] P ON S.[PumpID] = P.[Id]
    GROUP BY P.[TankID]
) SAL ON T.[Id] = SAL.[TankID]
LEFT JOIN (
    SELECT [TankID], SUM(ISNULL([VarianceLiters], 0)) AS [TotalDipVarianceLiters]
    FROM [dbo].[PetrolStation_TankDipReadings]
    GROUP BY [TankID]
) DIP ON T.[Id] = DIP.[TankID]
"
            If Not IsNothing(obj_new) AndAlso Not IsNothing(objCon) AndAlso objCon.State = ConnectionState.Open Then
                obj_new.CommandText = dropViewSQL
                obj_new.ExecuteNonQuery()
                obj_new.CommandText = createViewSQL
                obj_new.ExecuteNonQuery()
            Else
                obj.execon(dropViewSQL)
                obj.execon(createViewSQL)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Sub PetrolStation_FuelPriceHistory()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_FuelPriceHistory](
	[Id] [int] IDENTITY(1,1) NOT NULL,
	[company] [int] NULL,
	[branch] [int] NULL,
	[Fuelid] [nvarchar](20) NOT NULL,
	[FuelName] [nvarchar](60) NOT NULL,
	[UnitPrice] [decimal](10, 3) NOT NULL,
	[vat_cgst_tax_id] [int] NULL,
	[sgst_tax_id] [int] NULL,
	[igst_tax_id] [int] NULL,
	[cess_tax_id] [int] NULL,
	[username] [int] NULL,
	[editeddate] [datetime] NULL,
	[date] [datetime] NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_FuelPriceHistory", strSQL)
    End Sub

    ''' <summary>
    ''' NozzleID is required, and the meter and sold-litre columns default to 0. The stock view does
    ''' not read this table, so readings here do not change computed tank levels.
    ''' </summary>
    Sub PetrolStation_NozzleMeterReadings()
        strSQL = "
CREATE TABLE [dbo].[PetrolStation_NozzleMeterReadings] (
    [Id] [int] IDENTITY(1,1) NOT NULL,
    [company] INT NULL,
    [branch] INT NULL,
    [NozzleID] INT NOT NULL,
    [PumpID] INT NULL,
    [FuelTypeID] INT NULL,
    [ReadingDate] DATETIME NOT NULL DEFAULT GETDATE(),
    [OpeningMeter] DECIMAL(14, 2) NOT NULL DEFAULT 0,
    [ClosingMeter] DECIMAL(14, 2) NOT NULL DEFAULT 0,
    [SoldLiters] DECIMAL(14, 2) NOT NULL DEFAULT 0,
    [Notes] NVARCHAR(250) NULL,
    [financial_year] INT NULL,
    [username] INT NULL,
    [editeddate] DATETIME NULL
) ON [PRIMARY]
"
        ExecuteCreateTableIfNotExists("PetrolStation_NozzleMeterReadings", strSQL)
    End Sub

End Class
