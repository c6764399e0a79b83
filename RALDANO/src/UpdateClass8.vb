''' <summary>
''' Invoice-format settings of a database that already exists: the print fields
''' (invoicePrintFields), the print fonts (invoice_Font_Settings) and the invoice texts
''' (InvoiceSettings).
''' </summary>
Public Class UpdateClass8
    Dim obj As New Class1
    Dim Updation6 As New UpdateClass6_create_table
    Dim Updation7 As New UpdateClass7_insertData

    ''' <summary>
    ''' Creates invoice_Font_Settings and InvoiceSettings where they are missing (each seeded on
    ''' creation), then adds the font rows of any company, branch or voucher type that has none yet.
    ''' </summary>
    Public Sub Table_Updation8()
        Updation6.invoice_Font_Settings()
        Updation6.InvoiceSettings()
        Updation7.invoice_Font_Settings_Data_insert()
    End Sub

    ''' <summary>
    ''' Runs on an existing invoicePrintFields table before UpdateClass7 seeds it again. Keeps the row
    ''' with the lowest Id of each company, branch, voucher type and field, and deletes the repeats,
    ''' so every field shows once in the invoice-format screen.
    ''' </summary>
    Public Sub Delete_invoiceFormatSettings()
        obj.execon("
            DELETE FROM [invoicePrintFields]
            WHERE [Id] NOT IN
            (
                SELECT MIN([Id])
                FROM [invoicePrintFields]
                GROUP BY [company], [branch], [voucher_name], [fields_en]
            )")
    End Sub
End Class
