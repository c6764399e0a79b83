''' <summary>
''' Maps a parent voucher name to the English and Arabic caption for its number field, storing both
''' in the two properties for a caller to read after voucher_filedName has run.
''' </summary>
Public Class Class_fieldName
    Public Property voucher_label_name_en As String

    Public Property voucher_label_name_ar As String

    Public Sub voucher_filedName(Parent_Voucher As String)
        ' There is no Case Else, so an unlisted name such as "Sales Invoice POS" leaves both
        ' properties with their previous values, Nothing on a fresh instance.
        Select Case Parent_Voucher
            Case "Sales Invoice"
                voucher_label_name_en = "Invoice No"
                voucher_label_name_ar = "رقم الفاتورة"

            Case "Credit Note"
                voucher_label_name_en = "Credit Note No"
                voucher_label_name_ar = "رقم مذكرة الائتمان"

            Case "Purchase Invoice"
                voucher_label_name_en = "Purchase No"
                voucher_label_name_ar = "رقم المشتريات"

            Case "Debit Note"
                voucher_label_name_en = "Debit Note No"
                voucher_label_name_ar = "رقم مذكرة الخصم"

            Case "Quotation"
                voucher_label_name_en = "Quotation No"
                voucher_label_name_ar = "رقم عرض السعر"

            Case "Sales Order"
                voucher_label_name_en = "Order No"
                voucher_label_name_ar = "رقم الطلب"

            Case "Delivery Challan"
                voucher_label_name_en = "DL No"
                voucher_label_name_ar = "رقم شالان التسليم"

            ' Purchase Order shares the "Order No" caption with Sales Order, so the caption alone
            ' does not tell the two apart.
            Case "Purchase Order"
                voucher_label_name_en = "Order No"
                voucher_label_name_ar = "رقم الطلب"

            Case "Damage"
                voucher_label_name_en = "Damage No"
                voucher_label_name_ar = "رقم الضرر"

            Case "Opening Stock"
                voucher_label_name_en = "OP No"
                voucher_label_name_ar = "رقم المخزون الافتتاحي"

            Case "Contract"
                voucher_label_name_en = "Contract No"
                voucher_label_name_ar = "رقم العقد"

        End Select
    End Sub
End Class
