' Asks for an order number and a source document type, then passes both to voucherForm to load
' that order. On load it reads the parent voucher from Class_sharedData. "Sales Invoice" shows the
' quotation, contract, delivery challan and sales order choices and preselects quotation, while
' "Purchase Invoice" shows and preselects only purchase order. Confirming with the button or Enter
' sets voucherForm.Order_Parent_voucher, calls DATA_FETCH and closes the form.
Imports Guna.UI2.WinForms
Public Class OrderConform_Form
    Private obj As New Class1
    Dim Language As String

    Dim MainFormShared As Form
    Dim Parent_Voucher, InvoiceTableName, TransactionTableName As String
    Private Sub OrderConform_Form_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Parent_Voucher = Class_sharedData.ParentVoucher
        Me.ActiveControl = ordernumberTxt
        ' Any other parent voucher value leaves visibility unchanged and preselects nothing, so
        ' insertData sends an empty type unless the user checks a button.
        If Parent_Voucher = "Sales Invoice" Then
            quotation_rad.Visible = True
            contractRad.Visible = True
            deliveryChallanRad.Visible = True
            SalesOrderRad.Visible = True
            PurchaseOrderRad.Visible = False
            quotation_rad.Checked = True
        ElseIf Parent_Voucher = "Purchase Invoice" Then
            quotation_rad.Visible = False
            contractRad.Visible = False
            deliveryChallanRad.Visible = False
            SalesOrderRad.Visible = False
            PurchaseOrderRad.Visible = True
            PurchaseOrderRad.Checked = True

        End If
    End Sub

    Private Sub order_confirn_btn_Click(sender As Object, e As EventArgs) Handles order_confirn_btn.Click
        insertData()
    End Sub
    Private Sub insertData()

        Dim ordernumber As String = ordernumberTxt.Text
        Dim radio As String = ""
        If quotation_rad.Checked Then
            radio = "Quotation"
        ElseIf contractRad.Checked Then
            radio = "contract"
        ElseIf deliveryChallanRad.Checked Then
            radio = "deliveryChallan"
        ElseIf SalesOrderRad.Checked Then
            radio = "SalesOrder"
        ElseIf PurchaseOrderRad.Checked Then
            radio = "PurchaseOrder"
        End If
        ' The type is assigned before DATA_FETCH runs, so it is already in place during the fetch.
        ' The order number is passed exactly as typed, without trimming or checks.
        voucherForm.Order_Parent_voucher = radio
        voucherForm.DATA_FETCH("order", ordernumber)
        Me.Close()
    End Sub

    Private Sub quotation_rad_CheckedChanged(sender As Object, e As EventArgs) Handles quotation_rad.CheckedChanged

    End Sub

    Private Sub checkout_cance_btn_Click(sender As Object, e As EventArgs) Handles checkout_cance_btn.Click
        Me.Close()
    End Sub


    Private Sub ordernumberTxt_TextChanged(sender As Object, e As EventArgs) Handles ordernumberTxt.TextChanged

    End Sub

    Private Sub ordernumberTxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles ordernumberTxt.KeyPress
        ' Code 13 is carriage return, so pressing Enter in the order box confirms just like the
        ' button.
        If Asc(e.KeyChar) = 13 Then
            insertData()
        End If
    End Sub
End Class
