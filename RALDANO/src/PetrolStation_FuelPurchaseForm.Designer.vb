Partial Class PetrolStation_FuelPurchaseForm
    Inherits System.Windows.Forms.Form

    Friend WithEvents lblSubTotal As Label
    Friend WithEvents subTotaltxt As TextBox
    Friend WithEvents lblDiscount As Label
    Friend WithEvents discTypeCombo As ComboBox
    Friend WithEvents discounttxt As TextBox
    Friend WithEvents lblGrossAmt As Label
    Friend WithEvents grossAmttxt As TextBox
    Friend WithEvents lblVatTax As Label
    Friend WithEvents vatAmttxt As TextBox
    Friend WithEvents lblSgst As Label
    Friend WithEvents sgstAmttxt As TextBox
    Friend WithEvents lblIgst As Label
    Friend WithEvents igstAmttxt As TextBox
    Friend WithEvents lblCess As Label
    Friend WithEvents cessAmttxt As TextBox
    Friend WithEvents lblNotes As Label
    Friend WithEvents notestxt As TextBox
    Friend WithEvents lblNetAmt As Label
    Friend WithEvents netAmttxt As TextBox
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents savebtn As Button
    Friend WithEvents clearbtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
End Class
