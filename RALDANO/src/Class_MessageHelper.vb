''' <summary>
''' Supplies the confirmation and validation prompts shown to users, each as a read-only Shared
''' property that returns Arabic text when Class_sharedData.Language is exactly "AR" and English
''' otherwise. Nothing is cached, so a change to the shared language shows up on the next read of
''' any property. Since the getters compare only against "AR", an unset (Nothing) language or any
''' other code such as "EN" falls through to English.
''' </summary>
Public Class Class_MessageHelper

    ''' <summary>
    ''' The question has no trailing punctuation or record name, so a caller that appends context
    ''' must add its own spacing and mark.
    ''' </summary>
    Public Shared ReadOnly Property SaveMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "هل تريد الحفظ"
            Else
                Return "Do you want to save"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property updateMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "هل تريد التحديث"
            Else
                Return "Do you want to Update"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property DeleteMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "هل تريد حذف"
            Else
                Return "Do you want to delete"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property mergeMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "هل تريد جمع"
            Else
                Return "Do you want to Merge"
            End If
        End Get
    End Property

    ''' <summary>
    ''' This only supplies the text; the check that two payment types differ is made by whoever
    ''' shows it.
    ''' </summary>
    Public Shared ReadOnly Property samepaymentTypeMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "لا يُسمح بنفس نوع الدفع"
            Else
                Return "Same Payment Type Not Allowed"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property selectcreditMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "حدد اسم العميل إذا كانت الفاتورة ائتمانية"
            Else
                Return "Select client Name if Invoice is Credit"
            End If
        End Get
    End Property

    ''' <summary>
    ''' Unlike balanceMessage below, this rule accepts a zero, negative or credit balance, so the
    ''' two texts are not interchangeable.
    ''' </summary>
    Public Shared ReadOnly Property balanceCheckMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "يجب أن يكون المبلغ المتبقي صفرًا أو قيمة ناقصة أو ائتمانًا"
            Else
                Return "Balance Amount Should Be Zero or Minus Value or Credit"
            End If
        End Get
    End Property

    ''' <summary>
    ''' This states an equality with the net amount, while paid1CheckMessage only requires the first
    ''' paid amount to be positive.
    ''' </summary>
    Public Shared ReadOnly Property paid1andpaid2CheckMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "يجب أن يكون المبلغ المدفوع مساويًا للمبلغ الصافي"
            Else
                Return "Paid amount should be equal Net Amount"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property paid1CheckMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "يجب أن يكون المبلغ المدفوع 1 قيمة إيجابية"
            Else
                Return "Paid amount 1 should be Positive Value"
            End If
        End Get
    End Property

    ''' <summary>
    ''' The Arabic wording speaks of a missing permission while the English says only that editing
    ''' is not allowed; keep both in step when changing either.
    ''' </summary>
    Public Shared ReadOnly Property EditNotAllowdMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "ليس لديك صلاحية التعديل"
            Else
                Return "Edit Not Allowed"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property DeleteNotAllowdMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "ليس لديك صلاحية الحذف"
            Else
                Return "Delete Not Allowed"
            End If
        End Get
    End Property

    Public Shared ReadOnly Property balanceMessage As String
        Get
            If Class_sharedData.Language = "AR" Then
                Return "يجب أن يكون الرصيد صفرًا"
            Else
                Return "Balance Should Be Zero"
            End If
        End Get
    End Property

End Class
