''' <summary>
''' Holds payment values in shared fields that any code can read or overwrite and that keep their
''' last value for the whole process, starting empty or zero. An instance adds only a private Class1
''' object and a copy of the language taken at construction.
''' </summary>
Public Class ClassVoucherSharedData
    Private ReadOnly obj As Class1
    Public Shared Cash As String = ""
    Public Shared Card As String = ""
    Public Shared Cheque As String = ""
    Public Shared NetBank As String = ""
    Public Shared Tamara As String = ""
    Public Shared Tabby As String = ""
    Public Shared HungerStation As String = ""
    Public Shared Mrsool As String = ""
    Public Shared Jahez As String = ""
    Public Shared ToYou As String = ""
    Public Shared Zomato As String = ""
    Public Shared Swiggy As String = ""
    Public Shared Self As String = ""
    Dim language As String
    Public Sub New()
        obj = New Class1()
        language = Class_sharedData.Language
    End Sub


    ''' <summary>
    ''' No code here resets these fields, so each keeps its last assigned value until other code
    ''' writes it.
    ''' </summary>
    Public Shared shared_olddata As String = ""
    Public Shared shared_cashReceived As Decimal = 0D
    Public Shared shared_paymentType_1 As String = ""
    Public Shared shared_first_paidAmount As Decimal = 0D
    Public Shared shared_paymentType_2 As String = ""
    Public Shared shared_second_paidAmount As Decimal = 0D
    Public Shared shared_paidAmount As Decimal = 0D
    Public Shared shared_BalanceAmount As Decimal = 0D
    Public Shared shared_reference_no As String = ""
    Public Shared shared_amount_received As Decimal = 0D
    Public Shared shared_change_return As Decimal = 0D
End Class
