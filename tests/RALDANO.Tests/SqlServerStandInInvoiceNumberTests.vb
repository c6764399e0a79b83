' The invoice-number batches on the save paths (sales_invoice_POS, voucherForm, foodCourt:
' AllocateNextVoucherNumber), run against the SQL Server stand-in: BEGIN TRAN, SELECT @v = ... WITH
' (UPDLOCK, HOLDLOCK), WHILE EXISTS, UPDATE, COMMIT and the closing SELECT give each saved invoice its own
' next number and step over a number that a saved invoice already holds.
Public Class SqlServerStandInInvoiceNumberTests

    Private Shared Function Counter() As Integer
        Return CInt(Scalar("SELECT [voucher_no_start] FROM [voucher_type_master] WHERE [company] = 1 AND [branch] = 1 AND [voucher_name] = N'Sales Invoice'"))
    End Function

    Private Shared Function Prefix() As String
        Return Convert.ToString(Scalar("SELECT ISNULL([voucher_prefix], '') FROM [voucher_type_master] WHERE [company] = 1 AND [branch] = 1 AND [voucher_name] = N'Sales Invoice'"))
    End Function

    ' A sales invoice saved under voucherNo, as another till would have saved it.
    Private Shared Sub SavedInvoice(voucherNo As String)
        Dim obj As New Class1
        obj.cmd.Parameters.AddWithValue("@voucher_no", voucherNo)
        obj.cmd.Parameters.AddWithValue("@date", Date.Today)
        Assert.Equal("1", obj.execon("INSERT INTO [Sales_invoice] ([company], [branch], [voucher_no], [date], [net_amt], [bal_amt], [financial_year]) VALUES (1, 1, @voucher_no, @date, 10, 0, 1)"))
    End Sub

    ' Opens the sale screen as its menu does (Class_sharedData.ParentVoucher) and takes two numbers, with an
    ' invoice saved elsewhere under the next free number between them.
    Private Shared Sub TakesTheNextNumbers(screen As Form)
        UseTestDatabase()
        Class_sharedData.company_id = 1
        Class_sharedData.branch_id = 1
        Class_sharedData.UserId = 1
        Class_sharedData.financialYear = "1"
        Class_sharedData.ParentVoucher = "Sales Invoice"
        Dim captions As New List(Of String)
        Try
            Using AnswerMessageBoxes(captions)
                screen.Show()
                Dim p = Prefix()
                Dim start = Counter()
                Dim first As String = CObj(screen).AllocateNextVoucherNumber()
                Assert.Equal(p & (start + 1), first)
                Assert.Equal(start + 1, Counter())

                SavedInvoice(p & (start + 2))
                Dim second As String = CObj(screen).AllocateNextVoucherNumber()
                Assert.Equal(p & (start + 3), second)
                Assert.Equal(start + 3, Counter())
            End Using
        Finally
            DisposeScreen(screen)
        End Try
    End Sub

    <Fact>
    Public Sub PosSaleTakesEachInvoiceItsOwnNumber()
        TakesTheNextNumbers(New sales_invoice_POS())
    End Sub

    <Fact>
    Public Sub VoucherFormSaleTakesEachInvoiceItsOwnNumber()
        TakesTheNextNumbers(New voucherForm())
    End Sub

    <Fact>
    Public Sub FoodCourtSaleTakesEachInvoiceItsOwnNumber()
        TakesTheNextNumbers(New foodCourt())
    End Sub
End Class
