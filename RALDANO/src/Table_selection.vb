' Shows the branch's tables as coloured buttons and sends the chosen table's number to
' foodCourt.DATA_FETCH in "KOT Recall" mode. On load, the form copies session values from
' Class_sharedData and sums unbilled KOT net amounts per table into a dictionary. It then reads
' table_master rows into TableConfig objects and builds one button per row. Clicking a button
' parses the table number back out of the button's text into selectedTableNo, and datafetch then
' uses that number and closes the form.
Imports System.Drawing
Imports System.Windows.Forms
Imports System.Text.RegularExpressions

Public Class Table_selection
    Dim obj As New Class1
    ''' <summary>
    ''' Written only by table_btn_Click and read by datafetch, so it holds the number from the most
    ''' recent click.
    ''' </summary>
    Dim selectedTableNo As String
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form
    Dim CompanyId As String
    Dim BranchId As String

    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' Returns condition text that the queries place straight after WHERE or AND. Pass an alias
    ''' such as "A" when the query joins tables so that the columns are qualified.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

    ''' <summary>
    ''' Holds one table_master row. TableNo stays 0 when table_no is null or is not an integer.
    ''' </summary>
    Private Class TableConfig
        Public TableName As String
        Public Status As String
        Public TableNo As Integer
    End Class

    Private Sub Table_selection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UserId = CStr(Class_sharedData.UserId)
        username = Class_sharedData.Username
        language = Class_sharedData.Language
        MainFormShared = Class_sharedData.MainForm
        CompanyId = CStr(Class_sharedData.company_id)
        BranchId = CStr(Class_sharedData.branch_id)

        Try
            ' Ensure Label18 (Header) remains at the top
            Label18.Dock = DockStyle.Top

            ' Removes any panel from an earlier load so that a reload does not stack a second
            ' grid. Disposing the panel also disposes its old buttons.
            Dim oldPanel = Me.Controls("tablesFlowPanel")
            If oldPanel IsNot Nothing Then
                Me.Controls.Remove(oldPanel)
                oldPanel.Dispose()
            End If

            ' ALWAYS create exactly 1 FlowLayoutPanel
            Dim flowPanel As New FlowLayoutPanel() With {
                .Name = "tablesFlowPanel",
                .Dock = System.Windows.Forms.DockStyle.Fill,
                .BackColor = System.Drawing.Color.WhiteSmoke,
                .Padding = New System.Windows.Forms.Padding(15),
                .AutoScroll = True
            }
            Me.Controls.Add(flowPanel)
            ' Docking lays out back-most controls first. Bringing the panel to the front makes it
            ' fill only the space left below Label18, which is docked to the top.
            flowPanel.BringToFront()

            ' -----------------------------------------------------------------
            ' 1. OPTIMIZATION: Bulk-fetch KOT totals ONCE from the DB
            ' -----------------------------------------------------------------
            Dim tableTotalDict As New Dictionary(Of String, Decimal)
            ' The NOT EXISTS check wraps both order_no and the voucher in commas. Voucher 12
            ' therefore matches an order_no of "5,12,30" but not "112", so KOTs already listed on
            ' a sales invoice drop out of the totals.
            Dim kotData As New RALDANO.Class1

            ' Exclude KOTs already converted to Final Bills. Apply company/branch filters.
            kotData.gettable("SELECT B.[table_no], SUM(A.[net_amt]) AS [total_net] FROM [KOT_invoice] A INNER JOIN [KOT_ExtraFields] B ON A.[voucher_no] = B.[voucher_no] AND A.[company] = B.[company] AND A.[branch] = B.[branch] " &
                            "WHERE NOT EXISTS (SELECT 1 FROM [Sales_invoice] S WHERE (',' + S.[order_no] + ',' LIKE '%,' + A.[voucher_no] + ',%') AND S.company = A.company AND S.branch = A.branch) " &
                            "AND " & GetCompanyBranchFilter("A") & " " &
                            "GROUP BY B.[table_no]")
            For r As Integer = 0 To kotData.dt.Rows.Count - 1
                Dim rawTableNo As String = kotData.dt.Rows(r)(0).ToString().Trim()
                ' Val yields 0 for a null or non-numeric sum, so a bad row gives a zero total
                ' instead of an error.
                Dim totalNet As Decimal = CDec(Val(kotData.dt.Rows(r)(1).ToString()))
                ' Keys are trimmed text of table_no, which lets the lookup below match on a table
                ' number or a table name.
                tableTotalDict(rawTableNo) = totalNet
            Next

            ' -----------------------------------------------------------------
            ' 2. FETCH TABLES AND SORT THEM NUMERICALLY
            ' -----------------------------------------------------------------
            Dim tableList As New List(Of TableConfig)
            Dim tablesData As New RALDANO.Class1
            ' Sort by table_no (numeric) first, then by Id as tiebreaker
            tablesData.gettable("SELECT [table_name], [status], [table_no] FROM [table_master] WHERE " & GetCompanyBranchFilter() & " ORDER BY [table_no] ASC, [Id] ASC")
            For r As Integer = 0 To tablesData.dt.Rows.Count - 1
                Dim config = New TableConfig()
                config.TableName = tablesData.dt.Rows(r)("table_name").ToString().Trim()
                config.Status = tablesData.dt.Rows(r)("status").ToString().Trim()

                Dim tNo As Integer = 0
                If Not IsDBNull(tablesData.dt.Rows(r)("table_no")) Then
                    ' TryParse leaves tNo at 0 on failure, which the display and lookup treat as
                    ' "no number".
                    Integer.TryParse(tablesData.dt.Rows(r)("table_no").ToString(), tNo)
                End If
                config.TableNo = tNo
                tableList.Add(config)
            Next

            ' Build UI Controls
            For Each config In tableList
                Dim btn As New Button()
                btn.Size = New Size(125, 75)
                btn.Font = New Font("Segoe UI", 9.5!, FontStyle.Bold)
                btn.FlatStyle = FlatStyle.Flat
                btn.FlatAppearance.BorderSize = 1
                btn.FlatAppearance.BorderColor = Color.FromArgb(226, 232, 240)
                btn.Margin = New Padding(8)
                btn.Cursor = Cursors.Hand

                ' Prefix the label with the table number if available
                Dim displayTableName As String = ""
                ' For example, TableNo 5 with the name "Table 5" shows as "5 - Table 5". The
                ' number prefix is what the click handler later extracts.
                If config.TableNo > 0 Then
                    displayTableName = config.TableNo & " - " & config.TableName
                Else
                    displayTableName = config.TableName
                End If

                ' Lookup KOT total amount. Try the table_no, the table_name, and a fallback numeric variant.
                Dim tableTotal As Decimal = 0D
                ' Keys are tried in order and the first hit wins. For TableNo 0 and the name
                ' "Table 7", the keys are "0", "Table 7" and "7".
                Dim possibleKeys As String() = {config.TableNo.ToString(), config.TableName, config.TableName.Replace("Table", "").Replace("table", "").Trim()}
                For Each k In possibleKeys
                    If tableTotalDict.ContainsKey(k) Then
                        tableTotal = tableTotalDict(k)
                        Exit For
                    End If
                Next

                ' Assign Dynamic Color & Status
                If tableTotal > 0 Then
                    ' A positive open KOT total overrides the stored status. The button turns red
                    ' and gets a second line with the amount to two decimals.
                    btn.BackColor = Color.FromArgb(239, 68, 68)
                    btn.ForeColor = Color.White
                    btn.Text = displayTableName & vbCrLf & "SR : " & tableTotal.ToString("0.00")
                Else
                    btn.Text = displayTableName
                    ' Status is matched case-insensitively. Empty or unrecognised values fall
                    ' through to the green default.
                    Select Case config.Status.ToLower()
                        Case "occupied"
                            btn.BackColor = Color.FromArgb(249, 115, 22)
                            btn.ForeColor = Color.White
                        Case "reserved"
                            btn.BackColor = Color.FromArgb(59, 130, 246)
                            btn.ForeColor = Color.White
                        Case "cleaning"
                            btn.BackColor = Color.FromArgb(234, 179, 8)
                            btn.ForeColor = Color.Black
                        Case Else ' Free / Available
                            btn.BackColor = Color.FromArgb(34, 197, 94)
                            btn.ForeColor = Color.White
                    End Select
                End If

                ' Every button shares one handler, so the table is identified only from the
                ' button's text.
                AddHandler btn.Click, AddressOf table_btn_Click
                flowPanel.Controls.Add(btn)
            Next

        Catch ex As Exception
            MsgBox("Error loading dynamic tables: " & ex.Message, MsgBoxStyle.Critical)
        End Try
    End Sub
    Private Sub table_btn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Dim btn As Control
            btn = DirectCast(sender, Control)

            ' Get only the first line (table number)
            Dim lines() As String = btn.Text.Split(New String() {Environment.NewLine, ControlChars.CrLf, ControlChars.Lf}, StringSplitOptions.None)
            Dim firstLine As String = lines(0).Trim()

            ' Takes the first run of digits. "5 - Table 5" gives "5", and "Table 12" with no
            ' number gives "12". A name with no digits, such as "VIP", is used whole.
            Dim matches As Object = System.Text.RegularExpressions.Regex.Matches(firstLine, "\d+")
            If matches.Count > 0 Then
                selectedTableNo = matches(0).Value
            Else
                selectedTableNo = firstLine
            End If

            datafetch()

        Catch ex As Exception
            ' Errors are ignored
        End Try
    End Sub

    ''' <summary>
    ''' selectedTableNo must already be set by a table click before this runs.
    ''' </summary>
    Sub datafetch()
        Try

            ' DATA_FETCH receives the mode "KOT Recall" and the table number. The form closes only
            ' if that call does not throw.
            foodCourt.DATA_FETCH("KOT Recall", selectedTableNo)
            Me.Close()

        Catch ex As Exception
            ' On failure the form stays open so another table can be chosen.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, MsgBoxStyle.OkOnly, title:="Connection Error !!")
        End Try
    End Sub

End Class
