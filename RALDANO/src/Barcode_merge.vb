' Windows form that replaces an old product barcode with a new one. Leaving the old-barcode box
' shows the matching product name, and ticking the checkbox builds the next barcode from the
' settings counter. The merge button records the old/new pair and rewrites the barcode in the
' product item and history tables. Every handler shares one obj, so its command parameters and
' result table carry over from one call to the next.
Imports System.Data.SqlClient
Imports System.Windows.Forms

Public Class Barcode_merge
    Dim obj As New Class1
    Dim barcode_abbreviations As String = ""
    ''''''connectionnnnn''''''''''''''
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Fills the shared-data fields if they are not loaded yet, so the company/branch filter
        ' works even before the form's Load.
        If String.IsNullOrEmpty(CompanyId) Then InitializeSharedData()
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    Private Sub InitializeSharedData()

        ' Initialize common shared properties
        UserId = Class_sharedData.UserId
        UserName = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = Class_sharedData.company_id
        BranchId = Class_sharedData.branch_id
    End Sub
    Private UserId As String
    Private UserName As String
    Private language As String
    Private MainFormShared As Form
    Private CompanyId As String
    Private BranchId As String
    ''''''end connectionnnn'''''''''''''''
    Private Sub exitbtn_Click(sender As Object, e As EventArgs) Handles exitbtn.Click
        Me.Close()
    End Sub
    Private Sub Barcode_merge_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        InitializeSharedData()
        ' Focus starts on the old barcode so that leaving it fires the product-name lookup.
        Me.ActiveControl = old_barcode_txt
        themes()
    End Sub
    Private Sub themes()

        ClassThemeManager.StyleButton(merge_btn, "primary")
        ClassThemeManager.StyleButton(exitbtn, "exit")


    End Sub
    Private Sub newbarcode()
        Try

            ' Clears parameters left on the shared command by earlier handlers so that only
            ' @barcode is bound for the counter update.
            obj.cmd.Parameters.Clear()

            obj.gettable("select [barcodeAbbreviation] ,[barcodeNumberStart] FROM barcodeNumberSettings where " & GetCompanyBranchFilter())

            If obj.dt.Rows.Count > 0 Then

                barcode_abbreviations = obj.dt.Rows(0).Item(0).ToString()
                ' Val turns a non-numeric or empty counter into 0. For example, abbreviation "BC"
                ' with counter "1041" gives strnum "1042" and barcode "BC1042".
                Dim strnum As String = (Val(obj.dt.Rows(0).Item(1).ToString()) + 1).ToString()

                Dim barcode = barcode_abbreviations & strnum

                new_barcode_txt.Text = barcode
                obj.cmd.Parameters.AddWithValue("@barcode", strnum)
                ' The counter is saved as soon as a barcode is generated, so unticking the box or
                ' not merging still uses up that number.
                obj.execon("update [barcodeNumberSettings] set [barcodeNumberStart] = @barcode where " & GetCompanyBranchFilter())

            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, , "Connection Error !!")
        End Try
    End Sub
    Private Sub merge_btn_Click(sender As Object, e As EventArgs) Handles merge_btn.Click
        ' Only empty text is rejected; a barcode of spaces passes.
        If old_barcode_txt.Text = "" Then
            MsgBox("Pls enter a valid Barcode")
        ElseIf new_barcode_txt.Text = "" Then
            MsgBox("Pls enter a valid Barcode")
        Else

            obj.cmd.Parameters.AddWithValue("@old_barcode", old_barcode_txt.Text)
            obj.cmd.Parameters.AddWithValue("@new_barcode", new_barcode_txt.Text)
            ' All three statements reuse the two parameters added above, in order: log the pair,
            ' update items, then update history.
            obj.execon("insert into barcode_merge (old_barcode, new_barcode) values (@old_barcode,@new_barcode)")
            obj.execon("update [product_items] set barcode = @new_barcode where  barcode=@old_barcode")
            obj.execon("update [Product_master_history] set barcode = @new_barcode where  barcode=@old_barcode")

            MessageBox.Show("Process Completed   !!!")

            old_barcode_txt.Text = ""
            new_barcode_txt.Text = ""
            product_name_txt.Text = ""
            ' Unticking the box also makes the new-barcode box editable again through
            ' CheckedChanged.
            CheckBox1.Checked = False
        End If
    End Sub


    Private Sub old_barcode_txt_LostFocus(sender As Object, e As EventArgs) Handles old_barcode_txt.LostFocus
        obj.cmd.Parameters.Clear()

        obj.cmd.Parameters.AddWithValue("@lookup_barcode", old_barcode_txt.Text)
        obj.gettable(" SELECT  [product_name_EN] ,[product_name_AR] FROM Product_master A inner join [product_items] B on a.[ProductId]=b.[ProductId] WHERE  barcode=@lookup_barcode")
        ' Clears @lookup_barcode so later commands on the shared obj do not inherit it.
        obj.cmd.Parameters.Clear()

        ' If no product matches, the name box keeps its previous text.
        If obj.dt.Rows.Count > 0 Then
            If language = "AR" Then
                ' Column 1 is product_name_AR and column 0 is product_name_EN, following the
                ' SELECT order.
                product_name_txt.Text = obj.dt.Rows(0).Item(1).ToString()
            Else

                product_name_txt.Text = obj.dt.Rows(0).Item(0).ToString()
            End If

        End If


    End Sub

    Private Sub old_barcode_txt_TextChanged(sender As Object, e As EventArgs) Handles old_barcode_txt.TextChanged

    End Sub

    Private Sub pass_txt_TextChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub CheckBox1_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked Then
            newbarcode()

            ' Read-only keeps the generated barcode unchanged. Unticking clears it and returns
            ' focus for manual entry.
            new_barcode_txt.ReadOnly = True
        Else
            new_barcode_txt.ReadOnly = False

            new_barcode_txt.Text = ""
            Me.ActiveControl = new_barcode_txt
        End If

    End Sub
End Class
