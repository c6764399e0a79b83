' Upgrades the accounting side of the database schema and back-fills ledger postings from existing
' trade documents. journal_table checks INFORMATION_SCHEMA for each voucher table and asks
' Updation6 to create any table that is missing. Only when journal_entry itself had to be created
' does it copy sales, purchase and return documents into double-entry rows. addledgerinpaytype and
' addpaytype extend the payment_type table with a ledger column, extra rows and Arabic names, with
' the column and row additions guarded by existence checks so repeated runs skip finished work.
' Database access goes through the shared obj helper, whose gettable results are read from obj.dt,
' plus obj_new for ALTER commands.
Imports System.Data.SqlClient
Imports System.Data.Odbc
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class UpdateClass2



    ''' <summary>
    ''' Back-fills journal_entry, receipt_voucher and payments_voucher from Sales_invoice,
    ''' purchase_invoice, Sales_Return and purchase_return. Every posting is a pair of INSERT…SELECT
    ''' statements: a 'main' row debiting one ledger and a 'sub' row crediting the other, with
    ''' ledger_name and opposit_ledger_name swapped between them. entry_from records the source (1
    ''' purchase, 2 sales, 3 sales return, 4 purchase return) and entry_from_no holds the source
    ''' voucher_no. No statement checks for existing rows, so a second run would duplicate every
    ''' posting; journal_table calls it only right after creating journal_entry.
    ''' </summary>
    Private Sub insert_datafromtransactonvouchers()
        ' Sales invoice goods pair: the client is debited and ledger '18' credited by sub_total.
        ' Every invoice row is copied with no filter, so an invoice with a zero sub_total still
        ' yields zero-amount rows. accountBatchNo, payment_type, payment_type_2, financial_year
        ' and username get fixed 1 values, and both entryDate and edit_date take the invoice's
        ' entryDate.
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
               SELECT  [company] ,[branch] ,[voucher_no] ,[date]  ,[time] ,client ,'18' ,'Dr' ,'1' ,'0' ,[sub_total]  ,0  ,'2' ,'1' ,
              '1' ,2,voucher_no ,'main' ,1  ,1 ,[entryDate] ,[entryDate] FROM [Sales_invoice]

              ")
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
               SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],'18' ,client ,'Cr' ,'1' ,'0' ,0 ,[sub_total] ,'2' ,'1' ,'1' ,2 ,voucher_no
          ,'sub'  ,1 ,1 ,[entryDate],[entryDate]  FROM [Sales_invoice]

              ")

        ' Sales tax pair: the client is debited and ledger '8' credited by tax_amt, written even
        ' when tax_amt is zero.
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]   ,[entry_from_no]   ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
               SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],client  ,'8'  ,'Dr'  ,'1' ,'0' ,[tax_amt]  ,0 ,'2' ,'1'
              ,'1' ,2 ,voucher_no,'main'  ,1  ,1 ,[entryDate] ,[entryDate] FROM [Sales_invoice]

              ")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
               SELECT  [company]  ,[branch] ,[voucher_no] ,[date] ,[time]  ,'8' ,client  ,'Cr' ,'1'  ,'0',0 ,[tax_amt] ,'2' ,'1' ,'1'
              ,2,voucher_no ,'sub'  ,1 ,1 ,[entryDate] ,[entryDate] FROM [Sales_invoice]

              ")

        ' The discount pair runs only where discount > 0, so zero or NULL discounts add no rows;
        ' here the sides flip, with ledger '2' debited and the client credited. Worked example:
        ' sub_total 100, tax_amt 15 and discount 5 leave the client with 115 debit and 5 credit in
        ' journal_entry, a net debit of 110.
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]   ,[entry_from_no]   ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
               SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],'2' ,client ,'Dr'  ,'1' ,'0' ,[discount]  ,0 ,'2' ,'1'
              ,'1' ,2 ,voucher_no,'main'  ,1  ,1 ,[entryDate] ,[entryDate] FROM [Sales_invoice] where discount > 0

              ")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
               SELECT  [company]  ,[branch] ,[voucher_no] ,[date] ,[time]   ,client,'2'  ,'Cr' ,'1'  ,'0',0 ,[discount] ,'2' ,'1' ,'1'
              ,2,voucher_no ,'sub'  ,1 ,1 ,[entryDate] ,[entryDate] FROM [Sales_invoice] where discount > 0

              ")

        ' Fully paid invoices (Bal_amt = 0) also get a receipt_voucher pair: ledger '10' debited
        ' and the client credited by net_amt, with an empty voucher_no and the invoice number kept
        ' in entry_from_no. Clients equal to 10 are excluded, since both sides would then be the
        ' same ledger. Continuing the example, a net_amt of 110 credits the client 110 and brings
        ' its balance to zero.
        obj.execon("
             INSERT INTO [receipt_voucher]
               ( [company] ,[branch],[voucher_no] ,[date] ,[time] ,[ledger_name] ,[opposit_ledger_name]
      ,[accountsMode] ,[accountBatchNo]  ,[debit_amount] ,[credit_amount]  ,[voucher_type]
      ,[entry_from]  ,[entry_from_no]  ,[ledgerType]  ,[financial_year]  ,[sl_no],[username]  ,[entryDate] ,[edit_date])
                                     SELECT  [company] ,[branch] ,'' ,[date]  ,[time] ,'10', client  ,'Dr' ,'1' ,[net_amt]  ,0  ,'8' ,'2',
        voucher_no ,'main' ,1,1,1  ,[entryDate] ,[entryDate] FROM [Sales_invoice] where [Bal_amt]=0  and client <> 10
              ")

        obj.execon("
             INSERT INTO [receipt_voucher]
               ( [company] ,[branch],[voucher_no] ,[date] ,[time] ,[ledger_name] ,[opposit_ledger_name]
      ,[accountsMode] ,[accountBatchNo]  ,[debit_amount] ,[credit_amount]  ,[voucher_type]
      ,[entry_from]  ,[entry_from_no]  ,[ledgerType]  ,[financial_year]  ,[sl_no],[username]  ,[entryDate] ,[edit_date])
                                      SELECT  [company] ,[branch] ,'' ,[date]  ,[time] , client ,'10' ,'Cr' ,'1' ,0, [net_amt]  ,'8' ,'2',
        voucher_no ,'sub' ,1,1,1  ,[entryDate] ,[entryDate] FROM [Sales_invoice] where [Bal_amt]=0  and client <> 10
              ")

        ' Purchase invoices mirror sales with entry_from 1 and voucher_type '1': ledger '13' is
        ' debited and the client column's ledger credited by sub_total.
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]   ,[entry_from_no]   ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
                SELECT  [company] ,[branch] ,[voucher_no] ,[date]  ,[time] ,'13' ,client ,'Dr' ,'1' ,'0' ,[sub_total]  ,0  ,'1' ,'1' ,
'1' ,1 ,voucher_no,'main' ,1  ,1 ,[entryDate] ,[entryDate] FROM [purchase_invoice]
              ")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]   ,[entry_from_no]   ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
               SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],client ,'13' ,'Cr' ,'1' ,'0' ,0 ,[sub_total] ,'1' ,'1' ,'1' ,1 ,voucher_no
,'sub'  ,1 ,1 ,[entryDate],[entryDate]  FROM [purchase_invoice]

              ")

        ' Purchase tax pair: ledger '7' debited and the client credited by tax_amt, with no filter
        ' on zero tax.
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from] ,[entry_from_no]     ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
      SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],'7'  ,client  ,'Dr'  ,'1' ,'0' ,[tax_amt]  ,0 ,'1' ,'1'
,'1' ,1,voucher_no ,'main'  ,1  ,1 ,[entryDate] ,[entryDate] FROM [purchase_invoice]

              ")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
          SELECT  [company]  ,[branch] ,[voucher_no] ,[date] ,[time]  ,client ,'7'  ,'Cr' ,'1'  ,'0',0 ,[tax_amt] ,'1' ,'1' ,'1'
,1,voucher_no ,'sub'  ,1 ,1 ,[entryDate] ,[entryDate] FROM [purchase_invoice]

              ")

        ' The purchase discount runs in the opposite direction to the goods pair: client debited
        ' and ledger '6' credited, again only where discount > 0.
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from] ,[entry_from_no]     ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
      SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],  client ,'6' ,'Dr'  ,'1' ,'0' ,[discount]  ,0 ,'1' ,'1'
,'1' ,1,voucher_no ,'main'  ,1  ,1 ,[entryDate] ,[entryDate] FROM [purchase_invoice] where discount > 0

              ")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
          SELECT  [company]  ,[branch] ,[voucher_no] ,[date] ,[time]  ,'6',client   ,'Cr' ,'1'  ,'0',0 ,[discount] ,'1' ,'1' ,'1'
,1,voucher_no ,'sub'  ,1 ,1 ,[entryDate] ,[entryDate] FROM [purchase_invoice] where discount > 0

              ")

        ' Paid purchases (Bal_amt = 0, client not 10) go to payments_voucher with voucher_type
        ' '7': the client is debited and ledger '10' credited by net_amt.
        obj.execon("
             INSERT INTO [payments_voucher]
               ([company] ,[branch],[voucher_no] ,[date] ,[time] ,[ledger_name] ,[opposit_ledger_name]
      ,[accountsMode] ,[accountBatchNo]  ,[debit_amount] ,[credit_amount]  ,[voucher_type]
      ,[entry_from]  ,[entry_from_no]  ,[ledgerType]  ,[financial_year]  ,[sl_no],[username]  ,[entryDate] ,[edit_date])
                                              SELECT  [company] ,[branch] ,'',[date]  ,[time] ,client ,'10' ,'Dr' ,'1' ,[net_amt]  ,0  ,'7' ,'1' ,
voucher_no,'main' ,1,1  ,1 ,[entryDate] ,[entryDate] FROM [purchase_invoice]  where [Bal_amt]=0  and client <> 10
              ")

        obj.execon("
             INSERT INTO [payments_voucher]
               ([company] ,[branch],[voucher_no] ,[date] ,[time] ,[ledger_name] ,[opposit_ledger_name]
      ,[accountsMode] ,[accountBatchNo]  ,[debit_amount] ,[credit_amount]  ,[voucher_type]
      ,[entry_from]  ,[entry_from_no]  ,[ledgerType]  ,[financial_year]  ,[sl_no],[username]  ,[entryDate] ,[edit_date])
                              SELECT [company] ,[branch] ,'' ,[date] ,[time],10 ,client ,'Cr' ,'1' ,0 ,[net_amt] ,'7' ,'1'  ,voucher_no
,'sub'  ,1,1 ,1 ,[entryDate],[entryDate]  FROM [purchase_invoice]  where [Bal_amt]=0  and client <> 10
              ")

        ' Sales returns use entry_from 3 and reverse the sales posting through a different ledger:
        ' '19' (not '18') debited and the client credited by sub_total. No discount pair is
        ' written for returns.
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
                 SELECT  [company] ,[branch] ,[voucher_no] ,[date]  ,[time] ,'19' ,client ,'Dr' ,'1' ,'0' ,[sub_total]  ,0  ,'3' ,'1' ,
'1' ,3,voucher_no ,'main' ,1  ,1 ,[entryDate] ,[entryDate] FROM Sales_Return
              
")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
              SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],client ,'19' ,'Cr' ,'1' ,'0' ,0 ,[sub_total] ,'3' ,'1' ,'1' ,3 ,voucher_no
,'sub'  ,1 ,1 ,[entryDate],[entryDate]  FROM Sales_Return

              
")

        ' Return tax reverses the sales tax pair: ledger '8' debited, client credited by tax_amt.
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
       SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],'8'  ,client  ,'Dr'  ,'1' ,'0' ,[tax_amt]  ,0 ,'3' ,'1'
,'1' ,3 ,voucher_no,'main'  ,1  ,1 ,[entryDate] ,[entryDate] FROM Sales_Return

              ")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
           SELECT  [company]  ,[branch] ,[voucher_no] ,[date] ,[time]  ,client ,'8'  ,'Cr' ,'1'  ,'0',0 ,[tax_amt] ,'3' ,'1' ,'1'
,3 ,voucher_no,'sub'  ,1 ,1 ,[entryDate] ,[entryDate] FROM Sales_Return

              ")

        ' Paid sales returns go to payments_voucher rather than receipt_voucher: the client is
        ' debited and ledger '10' credited by net_amt, with voucher_type '7' as for purchases.
        obj.execon("
             INSERT INTO [payments_voucher]
               ([company] ,[branch],[voucher_no] ,[date] ,[time] ,[ledger_name] ,[opposit_ledger_name]
      ,[accountsMode] ,[accountBatchNo]  ,[debit_amount] ,[credit_amount]  ,[voucher_type]
      ,[entry_from]  ,[entry_from_no]  ,[ledgerType]  ,[financial_year]  ,[sl_no],[username]  ,[entryDate] ,[edit_date])
                                                              SELECT  [company] ,[branch] ,'' ,[date]  ,[time] ,client,'10' ,'Dr' ,'1' ,[net_amt]  ,0  ,'7' ,
3,voucher_no ,'main' ,1,1  ,1 ,[entryDate] ,[entryDate] FROM Sales_Return  where [Bal_amt]=0  and client <> 10
              ")

        obj.execon("
             INSERT INTO [payments_voucher]
               ([company] ,[branch],[voucher_no] ,[date] ,[time] ,[ledger_name] ,[opposit_ledger_name]
      ,[accountsMode] ,[accountBatchNo]  ,[debit_amount] ,[credit_amount]  ,[voucher_type]
      ,[entry_from]  ,[entry_from_no]  ,[ledgerType]  ,[financial_year]  ,[sl_no],[username]  ,[entryDate] ,[edit_date])
                                     SELECT [company] ,[branch] ,'' ,[date] ,[time],'10', client  ,'Cr' ,'1' ,0 ,[net_amt] ,'7' ,3 ,voucher_no
,'sub'  ,1,1 ,1 ,[entryDate],[entryDate]  FROM Sales_Return  where [Bal_amt]=0  and client <> 10
              ")

        ' Purchase returns use entry_from 4 and reverse the purchase posting: client debited and
        ' ledger '14' credited by sub_total. The tax pair that follows debits the client and
        ' credits ledger '7'.
        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
                  SELECT  [company] ,[branch] ,[voucher_no] ,[date]  ,[time] ,client ,'14' ,'Dr' ,'1' ,'0' ,[sub_total]  ,0  ,'4' ,'1' ,
'1' ,4,voucher_no ,'main' ,1  ,1 ,[entryDate] ,[entryDate] FROM purchase_return
              ")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]   ,[entry_from_no]   ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
                SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],'14' ,client ,'Cr' ,'1' ,'0' ,0 ,[sub_total] ,'4' ,'1' ,'1' ,4 ,voucher_no
,'sub'  ,1 ,1 ,[entryDate],[entryDate]  FROM purchase_return
              ")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]   ,[entry_from_no]   ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
       SELECT [company] ,[branch] ,[voucher_no] ,[date] ,[time],client  ,'7'  ,'Dr'  ,'1' ,'0' ,[tax_amt]  ,0 ,'4' ,'1'
,'1' ,4,voucher_no ,'main'  ,1  ,1 ,[entryDate] ,[entryDate] FROM purchase_return

              ")

        obj.execon("
             INSERT INTO [journal_entry]
               ([company] ,[branch],[voucher_no] ,[date]  ,[time] ,[ledger_name]   ,[opposit_ledger_name]  ,[accountsMode]
,[accountBatchNo]  ,[opening_balance]   ,[debit_amount] ,[credit_amount]   ,[voucher_type]    ,[payment_type]
   ,[payment_type_2]  ,[entry_from]  ,[entry_from_no]    ,[ledgerType] ,[financial_year] ,[username]  ,[entryDate]  ,[edit_date])
           SELECT  [company]  ,[branch] ,[voucher_no] ,[date] ,[time]  ,'7' ,client  ,'Cr' ,'1'  ,'0',0 ,[tax_amt] ,'4' ,'1' ,'1'
,4,voucher_no ,'sub'  ,1 ,1 ,[entryDate] ,[entryDate] FROM purchase_return

              ")
        ' Paid purchase returns go to receipt_voucher with voucher_type '8': ledger '10' debited
        ' and the client credited by net_amt.
        obj.execon("
             INSERT INTO [receipt_voucher]
               ( [company] ,[branch],[voucher_no] ,[date] ,[time] ,[ledger_name] ,[opposit_ledger_name]
      ,[accountsMode] ,[accountBatchNo]  ,[debit_amount] ,[credit_amount]  ,[voucher_type]
      ,[entry_from]  ,[entry_from_no]  ,[ledgerType]  ,[financial_year]  ,[sl_no],[username]  ,[entryDate] ,[edit_date])
                                            SELECT  [company] ,[branch] ,'' ,[date]  ,[time] ,'10', client  ,'Dr' ,'1' ,[net_amt]  ,0  ,'8' ,
  4,voucher_no ,'main' ,1,1  ,1 ,[entryDate] ,[entryDate] FROM purchase_return where [Bal_amt]=0  and client <> 10
              ")

        obj.execon("
             INSERT INTO [receipt_voucher]
               ( [company] ,[branch],[voucher_no] ,[date] ,[time] ,[ledger_name] ,[opposit_ledger_name]
      ,[accountsMode] ,[accountBatchNo]  ,[debit_amount] ,[credit_amount]  ,[voucher_type]
      ,[entry_from]  ,[entry_from_no]  ,[ledgerType]  ,[financial_year]  ,[sl_no],[username]  ,[entryDate] ,[edit_date])
                                     SELECT [company] ,[branch] ,'' ,[date] ,[time],client,'10', 'Cr' ,'1' ,0 ,[net_amt] ,'8' ,4 ,voucher_no
,'sub'  ,1,1 ,1 ,[entryDate],[entryDate]  FROM purchase_return where [Bal_amt]=0  and client <> 10
              ")
    End Sub

    ''' <summary>
    ''' Ensures each voucher table exists, creating missing ones through Updation6. A table counts
    ''' as present when INFORMATION_SCHEMA.COLUMNS returns any row for its name; the data_type
    ''' values themselves are not used. journal_entry is checked last so that payments_voucher and
    ''' receipt_voucher already exist when the back-fill inserts into them.
    ''' </summary>
    Private Sub journal_table()


        ' gettable leaves its result in obj.dt, which each check reads straight after its own
        ' query, so the query and its Rows.Count test must stay adjacent.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payments_voucher'")
        If obj.dt.Rows.Count > 0 Then

        Else
            Updation6.payments_voucher()
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'receipt_voucher'")
        If obj.dt.Rows.Count > 0 Then

        Else
            Updation6.receipt_voucher()
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'contra_voucher'")
        If obj.dt.Rows.Count > 0 Then

        Else
            Updation6.contra_voucher()
        End If

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'journal_voucher'")
        If obj.dt.Rows.Count > 0 Then

        Else
            Updation6.journal_voucher()
        End If

        ' journal_entry's absence is the one-time trigger. The back-fill runs only in the same
        ' pass that creates the table, so later runs find it present and never duplicate postings.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'journal_entry'")
        If obj.dt.Rows.Count > 0 Then

        Else
            Updation6.journal_entry()

            ' The table is created before any rows are inserted; the trade-document back-fill runs
            ' first, then insert_accountsvouchedData.
            Call insert_datafromtransactonvouchers()
            Call insert_accountsvouchedData()

        End If

    End Sub
    ''' <summary>
    ''' Adds an int ledger_name column to payment_type and seeds it, only when INFORMATION_SCHEMA
    ''' shows the column is missing, so values edited later are not overwritten on subsequent runs.
    ''' </summary>
    Private Sub addledgerinpaytype()

        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payment_type' and COLUMN_NAME ='ledger_name'")

        If obj.dt.Rows.Count > 0 Then
        Else

            ' The ALTER runs on obj_new with any exception discarded, so the seeding updates below
            ' are still attempted if the column could not be added.
            strSQL = "ALTER TABLE payment_type ADD  	[ledger_name] [int] NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' Cash maps to ledger 10 and every other payment type to ledger 20; the quoted '10'
            ' and '20' are converted to int by SQL Server on assignment. Rows with a NULL
            ' payment_type_name match neither condition, because NULL <> 'Cash' is unknown, and
            ' keep a NULL ledger.
            obj.execon("update payment_type set [ledger_name] = '10' where payment_type_name='Cash' ")
            obj.execon("update payment_type set [ledger_name] = '20' where payment_type_name<>'Cash' ")

        End If

    End Sub


    ''' <summary>
    ''' Adds four payment types, adds an Arabic-name column with translations, and removes two
    ''' payment types by name. Call it after addledgerinpaytype: the new rows carry a ledger value
    ''' of 20, which needs the ledger_name column.
    ''' </summary>
    Private Sub addpaytype()


        ' Only the first of the four names is looked up. If it exists, none of the four is
        ' inserted; if only it is missing, all four are inserted, including any already present.
        obj.gettable("SELECT [Id] FROM [payment_type] WHERE [payment_type_name] = N'HungerStation'")
        If obj.dt.Rows.Count > 0 Then

        Else

            ' The INSERT has no column list and two values, so it depends on the table's columns,
            ' in order, taking exactly a name and a ledger number. On a first run it executes
            ' before the nvarchar column below is added, which keeps that count at two.
            obj.execon("INSERT INTO [payment_type]    VALUES  ('HungerStation',20 )")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('Mrsool',20)")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('Jahez',20 )")
            obj.execon("INSERT INTO [payment_type]    VALUES  ('ToYou',20)")


        End If

        ' The Arabic-name column is added at most once, and the translations below are written
        ' only in that same pass.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'payment_type' and COLUMN_NAME ='payment_type_name_ar'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "ALTER TABLE payment_type ADD [payment_type_name_ar] [nvarchar](50) NULL"
            obj_new.CommandText = strSQL
            Try
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try

            ' Each update matches on the English name, so a payment type not listed here, or one
            ' renamed, keeps a NULL Arabic name.
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'نقـــداَ' where payment_type_name = 'Cash' ")
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'بطاقة' where payment_type_name = 'Debit Card' ")
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'شيك مصرفي' where payment_type_name = 'Cheque' ")
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'نت بنك' where payment_type_name = 'Net Bank' ")
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'تمارا' where payment_type_name = 'Tamara' ")
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'تابي' where payment_type_name = 'Tabby' ")
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'هنقرستيشن' where payment_type_name = 'HungerStation' ")
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'مرسول' where payment_type_name = 'Mrsool' ")
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'جاهز' where payment_type_name = 'Jahez' ")
            obj.execon("update [payment_type]  set   [payment_type_name_ar]=N'تويو' where payment_type_name = 'ToYou' ")

        End If

        ' These deletes are unguarded and run on every call; once the rows are gone they affect
        ' nothing.
        obj.execon(" delete  FROM [payment_type] where [payment_type_name]='Apple Pay'")
        obj.execon(" delete  FROM [payment_type] where [payment_type_name]='STC Pay'")
    End Sub

    ''' <summary>
    ''' Runs the settings step in Updation6 and then the data insert in Updation7, in that fixed
    ''' order.
    ''' </summary>
    Private Sub voucherSettings()
        Updation6.voucherSettings()
        Updation7.voucherSettings_Data_insert()
    End Sub

End Class
