''' <summary>
''' Sets main-form button visibility from Class_sharedData.Shoptype: "Vegitables" hides the POS
''' sales and sales-return buttons, "Super Market" shows expireMainBtn, and any other type changes
''' nothing.
''' </summary>
Public Class ClassMainButtonVisibilit

    Sub mainButton_visibility()
        ' If Main Form Buttons
        If Class_sharedData.Shoptype = "Vegitables" Then
            parentForm1.SalesPOSbtn.Visible = False
            parentForm1.sales_returnPOSmainBtn.Visible = False
        ElseIf Class_sharedData.Shoptype = "Super Market" Then
            parentForm1.expireMainBtn.Visible = True
        End If
    End Sub

End Class
