' The program's own helper classes where their callers use them: the net amount in Arabic words
' (ToWord with CurrencyInfo, as voucherForm writes amount_in_words of a voucher) and a password that
' user_master stores encrypted (ClassPasswordEncrypt), signed in with through login.
Public Class OwnClassesTests

    ''' <summary>
    ''' As voucherForm.amount_words_arabic turns the net amount label into words: dual, plural and
    ''' accusative forms, a dual before its noun, feminine fractions, rounding to the fraction digits.
    ''' </summary>
    <Theory>
    <InlineData("1150.00", "فقط ألف ومائة وخمسون ريالاً سعودياً لا غير")>
    <InlineData("2.00", "فقط ريالان سعوديان لا غير")>
    <InlineData("3.00", "فقط ثلاثة ريالات سعودية لا غير")>
    <InlineData("200.00", "فقط مائتا ريال سعودي لا غير")>
    <InlineData("11000.00", "فقط أحد عشر ألف ريال سعودي لا غير")>
    <InlineData("2500000", "فقط مليونان وخمسمائة ألف ريال سعودي لا غير")>
    <InlineData("1234.56", "فقط ألف ومائتان وأربعة وثلاثون ريالاً سعودياً وست وخمسون هللة لا غير")>
    <InlineData("0.11", "فقط إحدى عشرة هللة لا غير")>
    <InlineData("10.005", "فقط عشرة ريالات سعودية وهللة لا غير")>
    <InlineData("0.00", "فقط صفر ريال سعودي لا غير")>
    Public Sub NetAmountInArabicWords(netAmountLabel As String, words As String)
        Assert.Equal(words, New ToWord(CDec(Val(netAmountLabel)), New CurrencyInfo(CurrencyInfo.Currencies.SaudiArabia)).ConvertToArabic())
    End Sub

    <Fact>
    Public Sub UserWithEncryptedPasswordSignsIn()
        UseTestDatabase()
        ' user_master saves Encrypt of the trimmed password and shows it again through Decrypt
        Dim stored As String = user_master.Encrypt("Pass 123")
        Assert.Equal("Pass 123", user_master.Decrypt(stored))
        Dim obj As New Class1
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@password", stored)
        obj.execon("delete from user_master where userID = 952")
        Assert.Equal("1", obj.execon("insert into user_master (userID, Username, Password, group_name, status, company, branch) values (952, N'cashier952', @password, N'Administrator', N'Yes', 1, 1)"))

        Class_sharedData.MainForm = Nothing
        Dim captions As New List(Of String)
        Dim f As New login()
        Try
            Using AnswerMessageBoxes(captions)
                f.Show()
                Application.DoEvents()
                f.Controls.Find("usernametxt1", True).Single().Text = "cashier952"
                f.Controls.Find("PasswordText", True).Single().Text = " Pass 123 "
                CType(f.Controls.Find("OK", True).Single(), Button).PerformClick()
                Application.DoEvents()
            End Using
            Assert.DoesNotContain("Login Failed", captions)
            Assert.Equal("cashier952", Class_sharedData.Username)
            Assert.True(Class_sharedData.MainForm.Visible)
        Finally
            ' closing the parent ends the process (End), so it is only hidden
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            f.Dispose()
        End Try
    End Sub
End Class
