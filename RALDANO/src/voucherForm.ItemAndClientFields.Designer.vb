Partial Class voucherForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents descrtxt As System.Windows.Forms.TextBox
    Friend WithEvents Panel38 As System.Windows.Forms.Panel
    Friend WithEvents barcode_txt As System.Windows.Forms.TextBox
    Friend WithEvents Panel12 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents refernotxt As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents order_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents ClientDetails As RichTextBox
    Friend WithEvents Panel20 As System.Windows.Forms.Panel
    Friend WithEvents walk_in_client_radio_button As System.Windows.Forms.RadioButton
    Friend WithEvents client_balance_txt As System.Windows.Forms.Label
    Friend WithEvents client_ledger_radio_button As System.Windows.Forms.RadioButton
    Friend WithEvents clientSearchbtn As System.Windows.Forms.Button
    Friend WithEvents new_customer_btn As System.Windows.Forms.Button
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents entryTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents entrydate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Panel24 As System.Windows.Forms.Panel
    Friend WithEvents returnvoucher_label As System.Windows.Forms.Label

    Friend WithEvents origin_invoice_no As System.Windows.Forms.TextBox

    Friend WithEvents zatcaStatusLabel As Label
    Friend WithEvents zatcaStatusCodeLabel As Label
    Friend WithEvents product_grid As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents umcombo As Guna.UI.WinForms.GunaComboBox
    Friend WithEvents product_addBtn As Button
    Friend WithEvents Panel6 As Panel
    Friend WithEvents Label6 As Label
    Friend WithEvents discTypeCombo As Guna.UI.WinForms.GunaComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents Panel17 As Panel
    Friend WithEvents order_date_label As Label
    Friend WithEvents returnVoucherFindBtn As Button
    Friend WithEvents orderfetchBtn As Button
    Friend WithEvents priceCheckBtn As Button
    Friend WithEvents costBtn As Button
    Friend WithEvents costTxt As TextBox

    Friend WithEvents client_combobox As ComboBox
    Friend WithEvents clientIdTxt As TextBox
    Friend WithEvents Panel8 As Panel
    Friend WithEvents autoBarcodeCheck As CheckBox
    Friend WithEvents Panel21 As Panel
    Friend WithEvents salesPriceTxt As TextBox
    Friend WithEvents Panel23 As Panel
    Friend WithEvents Label2 As Label
    Friend WithEvents Panel25 As Panel
    Friend WithEvents categcombo As ComboBox
    Friend WithEvents orderDatePicker As DateTimePicker
    Friend WithEvents VehicleNumber_txt As System.Windows.Forms.TextBox
End Class
