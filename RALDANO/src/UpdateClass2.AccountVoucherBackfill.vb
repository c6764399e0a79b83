' Backfills accounting records from the older transaction tables through one fixed sequence of SQL
' statements. Supplier and customer opening balances become journal rows. Payments, cash
' collections and expenses each become a pair of voucher rows, one for each ledger side, posted
' against ledger id 10, plus a matching pair of journal rows. Payment and receipt journal rows are
' read back from the voucher tables filled just before, so those voucher inserts must run first;
' expense journal rows come straight from expense_entry. Finally the highest source transaction
' number of each kind seeds the voucher numbering start, but only where that start is still 0.
Partial Public Class UpdateClass2
    ''' <summary>
    ''' Every statement runs with no check for rows already backfilled, so a second call inserts
    ''' each voucher and journal row again; only the numbering updates at the end skip rows already
    ''' set.
    ''' </summary>
    Private Sub insert_accountsvouchedData()

        ' Writes one credit row for each supplier with a positive opening_bal whose Arabic name
        ' matches a ledger's Arabic name under parent group 17. The insert has no column list, so
        ' its 27 values land by the physical column order of journal_entry, and adding or
        ' reordering its columns shifts them. A supplier with no matching ledger is dropped by the
        ' inner join, and a name that matches two ledgers yields two rows.
        obj.execon("
             INSERT INTO [journal_entry]
                      SELECT 
                  1  ,1  ,''  ,[entry_date] ,[time]  ,b.id   ,''     ,'Cr'  ,''  ,opening_bal   ,0  ,0   ,''
                  ,'' ,0  ,'' ,0      ,''  ,b.id   ,'openingBalance'  ,1      ,''  ,''   ,''  ,1      ,[date]  ,[date]
              FROM [Supplier_Master]A inner join [account_ledger]B on a.supplier_name_AR=b.ledger_name_ar  where opening_bal > 0 and [parent_group]=17

              ")
        ' Same shape for customers, but on the debit side, for parent group 15, and dated from
        ' [date] rather than [entry_date].
        obj.execon("
             INSERT INTO [journal_entry]
                              SELECT 
                1  ,1  ,''  ,[date]  ,[time]  ,b.id   ,''     ,'Dr'  ,''  ,opening_bal   ,0  ,0   ,''
                ,'' ,0  ,'' ,0      ,''  ,b.id   ,'openingBalance'  ,1      ,''  ,''   ,''  ,1      ,[date]  ,[date]
            FROM [customer_master]A inner join [account_ledger]B on a.[customer_name_AR]=b.ledger_name_ar  where opening_bal > 0 and [parent_group]=15
                      ")

        ' Debit half of each payment: the supplier is found through supplier_id, then its ledger
        ' by English name, and that ledger is debited paid_amt against ledger id 10 as 'sub'.
        ' Opening balances match on the Arabic name instead, so a supplier can be picked up by one
        ' step and missed by the other.
        obj.execon("
             INSERT INTO [payments_voucher]
               ([company]  ,[branch] ,[voucher_no] ,[date]  ,[time] ,[ledger_name]  ,[opposit_ledger_name] ,[accountsMode]  ,[accountBatchNo] ,[debit_amount]
      ,[credit_amount]   ,[voucher_type] ,[entry_from] ,[entry_from_no]  ,[ledgerType] ,[financial_year],[narration] ,[notes]  ,[referance_no]
      ,[entry_type]    ,[sl_no]  ,[username] ,[entryDate] ,[edit_date])
              
         SELECT  1,1 ,[trxno],a.[date] ,a.[time] ,c.id ,10,'Dr' ,1 ,[paid_amt] ,0
      ,7 ,7  ,[trxno] ,'sub' ,1 ,'' ,'' ,'' ,'Multi Entry' ,1  ,1 ,a.[date] ,a.[date] FROM [Payment_master]A
                INNER JOIN [Supplier_Master] B ON A.[supplier_id] = B.id
                INNER JOIN [account_ledger] C ON B.[supplier_name_EN] = C.ledger_name

              ")
        ' Credit half of the same payment: ledger id 10 is credited against the supplier ledger as
        ' 'main'. Both halves carry trxno as voucher_no and entry_from_no, which ties the pair
        ' together.
        obj.execon("
             INSERT INTO [payments_voucher]
               ([company]  ,[branch] ,[voucher_no] ,[date]  ,[time] ,[ledger_name]  ,[opposit_ledger_name] ,[accountsMode]  ,[accountBatchNo] ,[debit_amount]
      ,[credit_amount]   ,[voucher_type] ,[entry_from] ,[entry_from_no]  ,[ledgerType] ,[financial_year],[narration] ,[notes]  ,[referance_no]
      ,[entry_type]    ,[sl_no]  ,[username] ,[entryDate] ,[edit_date])
              
  		      SELECT  1,1 ,[trxno],a.[date] ,a.[time]  ,10 ,c.id,'Cr' ,1 ,0 ,[paid_amt]
    ,7 ,7  ,[trxno] ,'main' ,1 ,'' ,'' ,'' ,'Multi Entry' ,1  ,1 ,a.[date] ,a.[date] FROM [Payment_master]A
                INNER JOIN [Supplier_Master] B ON A.[supplier_id] = B.id
                INNER JOIN [account_ledger] C ON B.[supplier_name_EN] = C.ledger_name

              ")

        ' Copies every type-7 debit row of payments_voucher into the journal with the same ledger
        ' and Dr side. It reads the whole table, so type-7 rows that existed before this run are
        ' copied too.
        obj.execon("
             INSERT INTO [journal_entry]
               ( [company] ,[branch] ,[voucher_no],[date] ,[time] ,[ledger_name],[opposit_ledger_name] ,[accountsMode]
      ,[accountBatchNo]  ,[opening_balance] ,[debit_amount]  ,[credit_amount]  ,[voucher_type] ,[payment_type]
      ,[paid_amt]   ,[payment_type_2]  ,[paid_amt_2],[entry_from],[entry_from_no] ,[ledgerType]
      ,[financial_year]  ,[narration]  ,[notes] ,[referance_no]  ,[username] ,[entryDate] ,[edit_date])
       
        SELECT  1,1,voucher_no ,[date] ,[time],ledger_name ,10  ,'Dr' ,1  ,0  ,[debit_amount] ,0 ,7,1 ,'0' ,1
              ,'0'   ,7 ,entry_from_no ,'sub' ,1  ,''  ,'','' ,1,[date] ,[date]
          FROM [payments_voucher] where debit_amount > 0 and voucher_type=7

              ")

        ' Each type-7 credit row becomes a journal credit on ledger id 10, with the supplier
        ' ledger taken from the voucher's opposite column.
        obj.execon("
             INSERT INTO [journal_entry]
               ( [company] ,[branch] ,[voucher_no],[date] ,[time] ,[ledger_name],[opposit_ledger_name] ,[accountsMode]
      ,[accountBatchNo]  ,[opening_balance] ,[debit_amount]  ,[credit_amount]  ,[voucher_type] ,[payment_type]
      ,[paid_amt]   ,[payment_type_2]  ,[paid_amt_2],[entry_from],[entry_from_no] ,[ledgerType]
      ,[financial_year]  ,[narration]  ,[notes] ,[referance_no]  ,[username] ,[entryDate] ,[edit_date])
              
           SELECT  1,1,voucher_no,[date] ,[time],10,opposit_ledger_name  ,'Cr' ,1  ,0  ,0 ,[credit_amount] ,7,1 ,'0' ,1
    ,'0'   ,7 ,entry_from_no ,'main' ,1  ,''  ,'','' ,1,[date] ,[date]
FROM [payments_voucher] where credit_amount > 0 and voucher_type=7

              ")
        ' Credit half of each cash collection: the customer is found through Customer_id, then its
        ' ledger by English name, and that ledger is credited Recieved_amt against ledger id 10.
        obj.execon("
             INSERT INTO [receipt_voucher]
               ([company]  ,[branch] ,[voucher_no] ,[date]  ,[time] ,[ledger_name]  ,[opposit_ledger_name] ,[accountsMode]  ,[accountBatchNo] ,[debit_amount]
      ,[credit_amount]   ,[voucher_type] ,[entry_from] ,[entry_from_no]  ,[ledgerType] ,[financial_year],[narration] ,[notes]  ,[referance_no]
      ,[entry_type]    ,[sl_no]  ,[username] ,[entryDate] ,[edit_date])
              
               
             SELECT  1,1 ,[trxno],a.[date] ,a.[time] ,c.id ,10,'Cr' ,1 ,0 ,[Recieved_amt]
  ,8 ,8  ,[trxno] ,'sub' ,1 ,'' ,'' ,'' ,'Multi Entry' ,1  ,1 ,a.[date] ,a.[date] FROM [Cash_collection]A
              INNER JOIN [customer_master] B ON A.Customer_id = B.Customer_id
               INNER JOIN [account_ledger] C ON B.customer_name_EN = C.ledger_name

              ")
        ' Debit half: ledger id 10 is debited against the same customer ledger.
        obj.execon("
             INSERT INTO [receipt_voucher]
               ([company]  ,[branch] ,[voucher_no] ,[date]  ,[time] ,[ledger_name]  ,[opposit_ledger_name] ,[accountsMode]  ,[accountBatchNo] ,[debit_amount]
      ,[credit_amount]   ,[voucher_type] ,[entry_from] ,[entry_from_no]  ,[ledgerType] ,[financial_year],[narration] ,[notes]  ,[referance_no]
      ,[entry_type]    ,[sl_no]  ,[username] ,[entryDate] ,[edit_date])
              
			          SELECT  1,1 ,[trxno],a.[date] ,a.[time] ,10 ,c.id,'Dr' ,1 ,[Recieved_amt] ,0
,8,8  ,[trxno] ,'main' ,1 ,'' ,'' ,'' ,'Multi Entry' ,1  ,1 ,a.[date] ,a.[date] FROM [Cash_collection]A
              INNER JOIN [customer_master] B ON A.Customer_id = B.Customer_id
               INNER JOIN [account_ledger] C ON B.customer_name_EN = C.ledger_name

              ")
        ' Unlike the payment copy, this swaps the source row's sides. For example, a collection of
        ' 500 gives the voucher rows (customer Cr 500) and (10 Dr 500). This statement turns the
        ' second row into a journal credit of 500 on the customer, and the next turns the first
        ' into a debit of 500 on ledger 10, so the journal still balances.
        obj.execon("
             INSERT INTO [journal_entry]
               ( [company] ,[branch] ,[voucher_no],[date] ,[time] ,[ledger_name],[opposit_ledger_name] ,[accountsMode]
      ,[accountBatchNo]  ,[opening_balance] ,[debit_amount]  ,[credit_amount]  ,[voucher_type] ,[payment_type]
      ,[paid_amt]   ,[payment_type_2]  ,[paid_amt_2],[entry_from],[entry_from_no] ,[ledgerType]
      ,[financial_year]  ,[narration]  ,[notes] ,[referance_no]  ,[username] ,[entryDate] ,[edit_date])
              
    SELECT  1,1,voucher_no,[date] ,[time],[opposit_ledger_name],10  ,'Cr' ,1  ,0  ,0 ,[debit_amount] ,8,1 ,'0' ,1
    ,'0'   ,8 ,entry_from_no ,'sub' ,1  ,''  ,'','' ,1,[date] ,[date]
FROM receipt_voucher where debit_amount > 0 and voucher_type=8

              ")
        ' Each type-8 credit row becomes a debit on ledger id 10, with the customer ledger written
        ' as the opposite side.
        obj.execon("
             INSERT INTO [journal_entry]
               ( [company] ,[branch] ,[voucher_no],[date] ,[time] ,[ledger_name],[opposit_ledger_name] ,[accountsMode]
      ,[accountBatchNo]  ,[opening_balance] ,[debit_amount]  ,[credit_amount]  ,[voucher_type] ,[payment_type]
      ,[paid_amt]   ,[payment_type_2]  ,[paid_amt_2],[entry_from],[entry_from_no] ,[ledgerType]
      ,[financial_year]  ,[narration]  ,[notes] ,[referance_no]  ,[username] ,[entryDate] ,[edit_date])
              
       
      SELECT  1,1,voucher_no,[date] ,[time],10,ledger_name  ,'Dr' ,1  ,0  ,[credit_amount] ,0 ,8,1 ,'0' ,1
    ,'0'   ,8 ,entry_from_no ,'main' ,1  ,''  ,'','' ,1,[date] ,[date]
FROM receipt_voucher where credit_amount > 0 and voucher_type=8

              ")
        ' Expenses use type 9 and match Expense_type directly to the ledger's name. [time] is left
        ' unqualified, so it must exist in only one of the two joined tables, or the query is
        ' rejected as ambiguous.
        obj.execon("
             INSERT INTO [payments_voucher]
               ([company]  ,[branch] ,[voucher_no] ,[date]  ,[time] ,[ledger_name]  ,[opposit_ledger_name] ,[accountsMode]  ,[accountBatchNo] ,[debit_amount]
      ,[credit_amount]   ,[voucher_type] ,[entry_from] ,[entry_from_no]  ,[ledgerType] ,[financial_year],[narration] ,[notes]  ,[referance_no]
      ,[entry_type]    ,[sl_no]  ,[username] ,[entryDate] ,[edit_date])
              
      SELECT  1,1 ,[trxno],a.[date] ,[time] ,b.id ,10,'Dr' ,1 ,[paid_amt] ,0
      ,9 ,9  ,[trxno] ,'sub' ,1 ,'' ,'' ,'' ,'Multi Entry' ,1  ,1 ,a.[date] ,a.[date] FROM [expense_entry]A 
	  inner join [account_ledger]B on a.[Expense_type]=b.[ledger_name]

              ")
        obj.execon("
             INSERT INTO [payments_voucher]
               ([company]  ,[branch] ,[voucher_no] ,[date]  ,[time] ,[ledger_name]  ,[opposit_ledger_name] ,[accountsMode]  ,[accountBatchNo] ,[debit_amount]
      ,[credit_amount]   ,[voucher_type] ,[entry_from] ,[entry_from_no]  ,[ledgerType] ,[financial_year],[narration] ,[notes]  ,[referance_no]
      ,[entry_type]    ,[sl_no]  ,[username] ,[entryDate] ,[edit_date])
              
           SELECT  1,1 ,[trxno],a.[date] ,[time] ,10,b.id,'Cr' ,1 ,0,[paid_amt]
      ,9 ,9  ,[trxno] ,'main' ,1 ,'' ,'' ,'' ,'Multi Entry' ,1  ,1 ,a.[date] ,a.[date] FROM [expense_entry]A 
	  inner join [account_ledger]B on a.[Expense_type]=b.[ledger_name]

              ")

        ' Expense journal rows are built from expense_entry itself. The type-7 filters earlier
        ' never pick up these type-9 voucher rows, so each expense reaches the journal only
        ' through these two statements.
        obj.execon("
             INSERT INTO [journal_entry]
               ( [company] ,[branch] ,[voucher_no],[date] ,[time] ,[ledger_name],[opposit_ledger_name] ,[accountsMode]
      ,[accountBatchNo]  ,[opening_balance] ,[debit_amount]  ,[credit_amount]  ,[voucher_type] ,[payment_type]
      ,[paid_amt]   ,[payment_type_2]  ,[paid_amt_2],[entry_from],[entry_from_no] ,[ledgerType]
      ,[financial_year]  ,[narration]  ,[notes] ,[referance_no]  ,[username] ,[entryDate] ,[edit_date])
              
          SELECT  1,1 ,[trxno],a.[date] ,[time] ,b.id,10,'Dr' ,1 ,0,[paid_amt],0
      ,9,1   ,'0',1,'0',9 ,[trxno],'sub' ,1 ,'' ,'' ,'' ,1 ,a.[date] ,a.[date] FROM [expense_entry]A 
	  inner join [account_ledger]B on a.[Expense_type]=b.[ledger_name]

              ")
        obj.execon("
             INSERT INTO [journal_entry]
               ( [company] ,[branch] ,[voucher_no],[date] ,[time] ,[ledger_name],[opposit_ledger_name] ,[accountsMode]
      ,[accountBatchNo]  ,[opening_balance] ,[debit_amount]  ,[credit_amount]  ,[voucher_type] ,[payment_type]
      ,[paid_amt]   ,[payment_type_2]  ,[paid_amt_2],[entry_from],[entry_from_no] ,[ledgerType]
      ,[financial_year]  ,[narration]  ,[notes] ,[referance_no]  ,[username] ,[entryDate] ,[edit_date])
              
          SELECT  1,1 ,[trxno],a.[date] ,[time] ,10,b.id,'Cr' ,1 ,0,0,[paid_amt]
      ,9,1   ,'0',1,'0',9 ,[trxno],'main' ,1 ,'' ,'' ,'' ,1 ,a.[date] ,a.[date] FROM [expense_entry]A 
	  inner join [account_ledger]B on a.[Expense_type]=b.[ledger_name]

              ")
        '--------------------------------voucher no updating-------------------------------------------
        obj.gettable("SELECT max(cast([trxno] as INT)) FROM [Payment_master]")
        ' MAX over an empty table returns NULL, and this check turns that into 0. The INT cast
        ' makes the maximum numeric, so trxno values '7', '12' and '3' give 12 rather than the
        ' text maximum '7'. Every trxno must convert to INT or the query fails.
        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            obj.cmd.Parameters.AddWithValue("@paymentVoucherNumber", 0)

        Else
            obj.cmd.Parameters.AddWithValue("@paymentVoucherNumber", obj.dt.Rows(0)(0).ToString)
        End If
        ' The voucher_no_start = 0 condition leaves an already configured start untouched, so
        ' repeated runs don't move it.
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @paymentVoucherNumber WHERE [voucher_name] = 'Payment' AND [voucher_no_start] = 0")

        obj.gettable("SELECT max(cast([trxno] as INT)) FROM Cash_collection")
        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            obj.cmd.Parameters.AddWithValue("@receiptVoucherNumber", 0)

        Else
            obj.cmd.Parameters.AddWithValue("@receiptVoucherNumber", obj.dt.Rows(0)(0).ToString)
        End If
        ' Seeds the receipt numbering in the same way from the largest trxno in Cash_collection.
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @receiptVoucherNumber WHERE [voucher_name] = 'Receipt' AND [voucher_no_start] = 0")


        obj.gettable("SELECT max(cast([trxno] as INT)) FROM expense_entry")
        If obj.dt.Rows(0)(0).ToString = DBNull.Value.ToString Then
            obj.cmd.Parameters.AddWithValue("@expenseVoucherNumber", 0)

        Else
            obj.cmd.Parameters.AddWithValue("@expenseVoucherNumber", obj.dt.Rows(0)(0).ToString)
        End If
        ' Seeds the expense numbering from the largest trxno in expense_entry, under the same
        ' zero-only condition.
        obj.execon("UPDATE [voucher_type_master] SET [voucher_no_start] = @expenseVoucherNumber WHERE [voucher_name] = 'Expenses' AND [voucher_no_start] = 0")
    End Sub

End Class
