' Maps an item id or barcode to a product id and a unit conversion factor, and reports how much
' stock is available in that item's units. Both functions pick a connection by comparing the
' default and selected database servers. The default server is queried with ISNULL and bracketed
' aliases; the other server is queried with COALESCE. Lookups go to product_master_quick_search
' first. On the default server only, they fall back to product_items. Every query is narrowed by
' GetCompanyBranchFilter.
Imports System
Imports System.Security.Cryptography
Imports System.Drawing.Text
Imports System.Drawing
Imports Npgsql
Imports System.IO.Compression
Imports Newtonsoft.Json
Imports System.Linq

Partial Public Class voucherForm
    Inherits System.Windows.Forms.Form

#Region "Functions"

    ''' <summary>
    ''' Returns True and fills the out values from the first matching row, or returns False with
    ''' outProductId empty and outConversion 1.
    ''' </summary>
    Private Function GetItemProductIdAndConversion(pItemId As String,
                                                   pBarcode As String,
                                                   ByRef outProductId As String,
                                                   ByRef outConversion As Decimal) As Boolean
        ' The out values are set before any query, so callers get these defaults when nothing
        ' matches.
        outProductId = ""
        outConversion = 1
        ' The same server comparison decides the query dialect below, so the connection type and
        ' SQL syntax always match.
        Dim db = If(Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server, New Class1, New Class_postgresqlConnection)
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            Dim query As String = ""
            ' When both arguments are given, only the item id is searched; the barcode is ignored
            ' even if the item id finds nothing. Doubling single quotes keeps the value inside the
            ' SQL string literal.
            If Not String.IsNullOrEmpty(pItemId) Then
                query = "SELECT ProductId, ISNULL(conversion, 1) AS [conversion] FROM product_master_quick_search WHERE itemId = '" & pItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
            ElseIf Not String.IsNullOrEmpty(pBarcode) Then
                query = "SELECT ProductId, ISNULL(conversion, 1) AS [conversion] FROM product_master_quick_search WHERE barcode = '" & pBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
            End If
            If query <> "" Then
                db.gettable(query)
                ' The product_items retry uses whichever key built the first query.
                If db.dt.Rows.Count = 0 Then
                    ' Fallback to product_items
                    If Not String.IsNullOrEmpty(pItemId) Then
                        db.gettable("SELECT ProductId, ISNULL(conversion, 1) AS [conversion] FROM product_items WHERE itemId = '" & pItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                    ElseIf Not String.IsNullOrEmpty(pBarcode) Then
                        db.gettable("SELECT ProductId, ISNULL(conversion, 1) AS [conversion] FROM product_items WHERE barcode = '" & pBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
                    End If
                End If
            End If
        Else
            ' This branch has no product_items fallback.
            Dim query As String = ""
            If Not String.IsNullOrEmpty(pItemId) Then
                query = "SELECT ProductId, COALESCE(conversion, 1) AS conversion FROM product_master_quick_search WHERE itemId = '" & pItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
            ElseIf Not String.IsNullOrEmpty(pBarcode) Then
                query = "SELECT ProductId, COALESCE(conversion, 1) AS conversion FROM product_master_quick_search WHERE barcode = '" & pBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("")
            End If
            If query <> "" Then
                db.gettable(query)
            End If
        End If

        If db.dt.Rows.Count > 0 Then
            outProductId = db.dt.Rows(0)(0).ToString
            ' Val parses the leading number of the text. A conversion of 0 or below is replaced by
            ' 1, so later division never uses zero or a negative factor.
            outConversion = Val(db.dt.Rows(0)(1).ToString)
            If outConversion <= 0 Then outConversion = 1
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Returns the stock total divided by the item's conversion factor. It returns 0 when no
    ''' product matches either key.
    ''' </summary>
    Private Function currentstock(Optional ByVal stockBarcode As String = "", Optional ByVal stockItemId As String = "") As Decimal
        Dim db = If(Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server, New Class1, New Class_postgresqlConnection)
        Dim proId As String = String.Empty
        Dim stockQty As Decimal = 0
        Dim conversionFactor As Decimal = 1
        Dim resultQty As Decimal = 0
        If Class_db_selection.default_Db_server = Class_db_selection.selected_Db_server Then
            ' The item id is tried first. The barcode is looked up only when the item id gives no
            ' row.
            If Not String.IsNullOrEmpty(stockItemId) Then
                db.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion] FROM product_master_quick_search WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                If db.dt.Rows.Count = 0 Then
                    ' Fallback to product_items
                    db.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion] FROM product_items WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                End If
            End If
            If db.dt.Rows.Count = 0 AndAlso Not String.IsNullOrEmpty(stockBarcode) Then
                db.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion] FROM product_master_quick_search WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                If db.dt.Rows.Count = 0 Then
                    ' Fallback to product_items
                    db.gettable("SELECT ProductId, ISNULL(conversion,1) AS [conversion] FROM product_items WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
                End If
            End If
            If db.dt.Rows.Count = 0 Then Return 0
            proId = db.dt.Rows(0)(0).ToString
            conversionFactor = Val(db.dt.Rows(0)(1).ToString)
            If conversionFactor <= 0 Then conversionFactor = 1
            ' Stock rows are summed in base units, each CurrentStock times its own conversion,
            ' then rounded to an integer. With no matching stock rows, SUM yields NULL here.
            db.gettable("SELECT CAST(ROUND(SUM(ISNULL(CurrentStock,0) * ISNULL(conversion,1)),0) AS INT) FROM [STOCK] WHERE ProductId = '" & proId.Replace("'", "''") & "' and " & GetCompanyBranchFilter("") & " ")
        Else
            If Not String.IsNullOrEmpty(stockItemId) Then
                db.gettable("SELECT ProductId, COALESCE(conversion, 1) AS conversion FROM product_master_quick_search WHERE itemId = '" & stockItemId.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
            End If
            If db.dt.Rows.Count = 0 AndAlso Not String.IsNullOrEmpty(stockBarcode) Then
                db.gettable("SELECT ProductId, COALESCE(conversion, 1) AS conversion FROM product_master_quick_search WHERE barcode = '" & stockBarcode.Replace("'", "''") & "' and " & GetCompanyBranchFilter(""))
            End If
            If db.dt.Rows.Count = 0 Then Return 0
            proId = db.dt.Rows(0)(0).ToString
            conversionFactor = Val(db.dt.Rows(0)(1).ToString)
            If conversionFactor <= 0 Then conversionFactor = 1
            ' The outer COALESCE turns an empty sum into 0 instead of NULL.
            db.gettable("SELECT CAST(ROUND(COALESCE(SUM(CurrentStock * COALESCE(conversion, 1)), 0), 0) AS INTEGER) FROM stock WHERE ProductId = '" & proId.Replace("'", "''") & "' AND " & GetCompanyBranchFilter(""))
        End If
        If db.dt.Rows.Count > 0 Then
            ' A NULL sum leaves stockQty at 0.
            If Not IsDBNull(db.dt.Rows(0)(0)) Then stockQty = Val(db.dt.Rows(0)(0).ToString)
        End If
        ' Factors of 1 or less return the base total unchanged. Larger factors give whole item
        ' units rounded down. For example, 25 base units with a factor of 12 gives Floor(25 / 12)
        ' = 2.
        If conversionFactor <= 1 Then
            resultQty = stockQty
        Else
            resultQty = Math.Floor(stockQty / conversionFactor)
        End If
        Return resultQty
    End Function


#End Region

#Region "Variables"
#End Region

End Class
