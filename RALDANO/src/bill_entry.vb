' A Windows Forms screen that records purchase bills in the bill_entry table, looks them up by
' transaction number and prints them through Crystal Reports. One shared helper object carries a
' single command whose parameters the handlers fill before each query, and whose result table is
' replaced by every query, so a row must be read before the next query runs. On load the form
' fills the supplier lists and proposes the next number. Typing an amount recomputes the others at
' 15% VAT. Enter in the number box loads a bill, and Save replaces or inserts it. A status label
' on inventory_management reading " AR" switches supplier names between the Arabic and English
' columns.
Imports System.Data.SqlClient

Public Class bill_entry
    ''' <summary>
    ''' The one helper behind every query on this form. Its command's parameters stay until Clear is
    ''' called, and its dt always holds only the latest result.
    ''' </summary>
    Dim obj As New Class1

    Private Sub save_btn_Click(sender As Object, e As EventArgs) Handles save_btn.Click

        Try

            If trxnotxt.Text = "" Then
                MessageBox.Show("Transaction Number Missing..!!")
                trxnotxt.Focus()
                Exit Sub
            End If

            If gross_amt_txt.Text = "" Then
                MessageBox.Show("Gross Amount missing..!!")
                gross_amt_txt.Focus()
                Exit Sub
            End If

            If net_amt_txt.Text = "" Then
                MessageBox.Show("Net Amount missing..!!")
                net_amt_txt.Focus()
                Exit Sub
            End If

            ' Parameters left by an earlier lookup or load are dropped first, so each name is
            ' added only once for the statements below.
            obj.cmd.Parameters.Clear()
            obj.cmd.Parameters.AddWithValue("@trxno", trxnotxt.Text)
            obj.cmd.Parameters.AddWithValue("@date_payment", date_payment.Value)
            If gross_amt_txt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@amount", 0)

            Else
                obj.cmd.Parameters.AddWithValue("@amount", gross_amt_txt.Text)
            End If
            obj.cmd.Parameters.AddWithValue("@mode", "Purchase")
            obj.cmd.Parameters.AddWithValue("@purch_no", suplier_purch_no.Text)
            If disc_amt_txt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@disc", 0)

            Else
                obj.cmd.Parameters.AddWithValue("@disc", disc_amt_txt.Text)
            End If
            If vat_amt_txt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@vat_amt", 0)

            Else
                obj.cmd.Parameters.AddWithValue("@vat_amt", vat_amt_txt.Text)
            End If
            If net_amt_txt.Text = "" Then
                obj.cmd.Parameters.AddWithValue("@net_amt", 0)

            Else
                obj.cmd.Parameters.AddWithValue("@net_amt", net_amt_txt.Text)

            End If

            ' The supplier id is found by name in the column that matches the current language. An
            ' empty combo stores the id "0".
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then

                If suppliercombo.Text = "" Then
                    obj.cmd.Parameters.AddWithValue("@supp", "0")
                Else
                    ' Doubling single quotes keeps a name like O'Neil inside the literal. The N
                    ' prefix keeps Arabic text intact in the comparison.
                    obj.gettable("select  id from [Supplier_Master] where supplier_name_AR = N'" & suppliercombo.Text.Replace("'", "''") & "' ")
                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.AddWithValue("@supp", obj.dt.Rows(0).Item(0).ToString)

                    End If
                End If

            Else
                If suppliercombo.Text = "" Then
                    obj.cmd.Parameters.AddWithValue("@supp", "0")
                Else
                    obj.gettable("select  id from [Supplier_Master] where supplier_name_EN = N'" & suppliercombo.Text.Replace("'", "''") & "' ")
                    If obj.dt.Rows.Count > 0 Then
                        obj.cmd.Parameters.AddWithValue("@supp", obj.dt.Rows(0).Item(0).ToString)

                    End If
                End If

            End If

            ' This check reuses the @trxno already added above, and it replaces obj.dt, so the
            ' supplier row read earlier is no longer there.
            obj.gettable("SELECT trx_no FROM [bill_entry] WHERE trx_no=@trxno")
            If obj.dt.Rows.Count > 0 Then
                If MsgBox(Class_MessageHelper.updateMessage, vbOKCancel) = MsgBoxResult.Ok Then
                    ' Update is a delete followed by an insert of the same trx_no, in one
                    ' transaction so a failed insert keeps the old bill. The insert has
                    ' no column list, so the values must stay in table order: number, date,
                    ' supplier id, amount, mode, supplier bill no, discount, VAT, net.
                    obj.execon("SET XACT_ABORT ON; BEGIN TRAN; delete [bill_entry] WHERE trx_no=@trxno; insert into bill_entry values (@trxno,@date_payment,@supp,@amount,@Mode,@purch_no,@disc,@vat_amt,@net_amt); COMMIT TRAN")
                    clear()
                    new_number()
                End If
            Else
                ' For a new bill the box is set to the highest stored number plus one. MAX over an
                ' empty table gives NULL, whose text matches DBNull's text, so the first bill gets
                ' 1.
                obj.gettable("SELECT MAX(trx_no) FROM bill_entry")
                If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
                    trxnotxt.Text = 1
                Else
                    ' The cell text is coerced to a number before adding, e.g. "41" + 1 gives 42.
                    trxnotxt.Text = obj.dt.Rows(0).Item(0).ToString + 1

                End If
                ' The insert uses the same nine parameters, in the same table order as the
                ' update's insert.
                If MsgBox(Class_MessageHelper.SaveMessage, vbOKCancel) = MsgBoxResult.Ok Then
                    obj.execon("insert into bill_entry values (@trxno,@date_payment,@supp,@amount,@Mode,@purch_no,@disc,@vat_amt,@net_amt)")
                    clear()
                    new_number()
                End If
            End If
        Catch ex As Exception
            ' A failure anywhere in validation, lookup or save is shown in a message box and the
            ' form stays as it was.
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try
    End Sub
    ''' <summary>
    ''' Shows the next free number, MAX(trx_no) + 1 or 1 for an empty table, and moves the cursor to
    ''' the gross amount so entry can start at once.
    ''' </summary>
    Private Sub new_number()
        obj.gettable("SELECT MAX(trx_no) FROM bill_entry")
        If obj.dt.Rows(0).Item(0).ToString = DBNull.Value.ToString Then
            trxnotxt.Text = 1
        Else
            trxnotxt.Text = obj.dt.Rows(0).Item(0).ToString + 1

        End If

        Me.ActiveControl = gross_amt_txt
    End Sub
    ''' <summary>
    ''' The number is set before the combos are bound. Both lists start with nothing selected, and
    ''' the print options default to the first radio buttons and the first ComboBox1 item.
    ''' </summary>
    Private Sub bill_entry_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        new_number()
        If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
            ' GROUP BY gives one entry per distinct name. Each combo gets its own copy of the
            ' DataTable, and index -1 leaves both of them empty.
            obj.gettable("select [supplier_name_AR] FROM [Supplier_Master] GROUP BY supplier_name_AR ")
            ' Clears any parameters so later commands start from an empty set.
            obj.cmd.Parameters.Clear()
            suppliercombo.DataSource = obj.dt
            suppliercombo.DisplayMember = "supplier_name_AR"
            suppliercombo.ValueMember = "supplier_name_AR"
            suppliercombo.SelectedIndex = -1

            supp_name.DataSource = obj.dt.Copy()
            supp_name.DisplayMember = "supplier_name_AR"
            supp_name.ValueMember = "supplier_name_AR"
            supp_name.SelectedIndex = -1
        Else
            obj.gettable("select [supplier_name_EN] FROM [Supplier_Master] GROUP BY supplier_name_EN")
            obj.cmd.Parameters.Clear()
            suppliercombo.DataSource = obj.dt
            suppliercombo.DisplayMember = "supplier_name_EN"
            suppliercombo.ValueMember = "supplier_name_EN"
            suppliercombo.SelectedIndex = -1

            supp_name.DataSource = obj.dt.Copy()
            supp_name.DisplayMember = "supplier_name_EN"
            supp_name.ValueMember = "supplier_name_EN"
            supp_name.SelectedIndex = -1

        End If


        suppliercombo.Focus()
        purch_rad.Checked = True
        RadioButton1.Checked = True
        ComboBox1.SelectedIndex = 0

    End Sub

    ''' <summary>
    ''' Resets the entry fields and sets the date to now. The transaction number is left for the
    ''' caller to set.
    ''' </summary>
    Private Sub clear()
        suppliercombo.Text = ""
        gross_amt_txt.Text = ""
        suplier_purch_no.Text = ""

        disc_amt_txt.Text = ""
        vat_amt_txt.Text = ""
        net_amt_txt.Text = ""
        date_payment.Value = DateTime.Now


    End Sub
    ''' <summary>
    ''' Enter loads the bill whose number is typed. The fields are cleared first, so a bill that is
    ''' not found leaves no old values on screen.
    ''' </summary>
    Private Sub trxnotxt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles trxnotxt.KeyPress
        Try
            If Asc(e.KeyChar) = Keys.Enter Then
                obj.cmd.Parameters.Clear()

                clear()
                obj.cmd.Parameters.AddWithValue("@trxno", trxnotxt.Text)
                obj.gettable("SELECT * FROM [bill_entry] WHERE trx_no=@trxno")
                If obj.dt.Rows.Count > 0 Then
                    ' Columns are read by position, in the order the insert writes them: 1 date, 2
                    ' supplier id, 3 amount, 5 supplier bill no, 6 discount, 7 VAT, 8 net.
                    date_payment.Text = (obj.dt.Rows(0).Item(1).ToString())
                    gross_amt_txt.Text = obj.dt.Rows(0).Item(3).ToString()
                    suplier_purch_no.Text = obj.dt.Rows(0).Item(5).ToString()

                    disc_amt_txt.Text = obj.dt.Rows(0).Item(6).ToString()
                    vat_amt_txt.Text = obj.dt.Rows(0).Item(7).ToString()
                    net_amt_txt.Text = obj.dt.Rows(0).Item(8).ToString()
                    ' This query replaces obj.dt, so every bill field is copied out above before
                    ' it runs. Only the supplier id is carried into it.
                    obj.gettable("select  supplier_name_AR,supplier_name_EN from [Supplier_Master] where  ID= N'" & obj.dt.Rows(0).Item(2).ToString() & "' ")
                    If obj.dt.Rows.Count > 0 Then
                        If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                            suppliercombo.Text = obj.dt.Rows(0).Item(0).ToString

                        Else
                            suppliercombo.Text = obj.dt.Rows(0).Item(1).ToString


                        End If
                    End If
                Else
                    ' An unknown number is replaced by the next free one, so the typed value is
                    ' not kept.
                    new_number()
                    clear()
                    suppliercombo.Focus()
                End If


            End If

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")
        End Try


    End Sub

    ''' <summary>
    ''' Any text that is not numeric is wiped, and the user is warned. Setting the text to empty
    ''' fires this handler again, which then stops at the empty check.
    ''' </summary>
    Private Sub trxnotxt_TextChanged(sender As Object, e As EventArgs) Handles trxnotxt.TextChanged
        If trxnotxt.Text = "" Then
            Exit Sub
        End If

        If Not (IsNumeric(trxnotxt.Text)) Then
            trxnotxt.Text = ""

            MsgBox("Enter  Number Only", MsgBoxStyle.Information, "Error")
            trxnotxt.Focus()
        Else

        End If
    End Sub

    Private Sub exit_btn_Click(sender As Object, e As EventArgs) Handles exit_btn.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Deletes the bill whose number is in the box, with no prompt, and then proposes the next free
    ''' number.
    ''' </summary>
    Private Sub del_btn_Click(sender As Object, e As EventArgs) Handles del_btn.Click
        obj.cmd.Parameters.Clear()
        obj.cmd.Parameters.AddWithValue("@trxno", trxnotxt.Text)
        obj.execon("delete [bill_entry] WHERE trx_no=@trxno")

        clear()
        new_number()
    End Sub

    ''' <summary>
    ''' Builds the report's record filter as a Crystal formula over the two date pickers. It adds a
    ''' supplier-name match, in the current language column, only when a supplier is chosen.
    ''' </summary>
    Private Sub Display_btn_Click(sender As Object, e As EventArgs) Handles Display_btn.Click
        If supp_name.Text = "" Then
            report.CrystalReportViewer1.SelectionFormula = "{bill_entry.Date} >= DateValue('" & Trim(fromdate.Value) & "') and {bill_entry.Date} <= DateValue('" & Trim(todate.Value) & "')"
        Else
            If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                report.CrystalReportViewer1.SelectionFormula = "{Supplier_Master.supplier_name_AR}='" & supp_name.Text.Replace("'", "''") & "' and {bill_entry.Date} >= DateValue('" & Trim(fromdate.Value) & "') and {bill_entry.Date} <= DateValue('" & Trim(todate.Value) & "')"

            Else
                report.CrystalReportViewer1.SelectionFormula = "{Supplier_Master.supplier_name_EN}='" & supp_name.Text.Replace("'", "''") & "' and {bill_entry.Date} >= DateValue('" & Trim(fromdate.Value) & "') and {bill_entry.Date} <= DateValue('" & Trim(todate.Value) & "')"

            End If
        End If

        reportshow()

    End Sub

    ''' <summary>
    ''' Picks a layout from the radio buttons, with RadioButton1 giving the standard layout and
    ''' RadioButton2 the A4 one. It sets logon and parameters on the report, then hands it to the
    ''' viewer on the report form. Both language branches load the same file.
    ''' </summary>
    Public Sub reportshow()

        Try
            Dim rpt As New CrystalDecisions.CrystalReports.Engine.ReportDocument
            If RadioButton1.Checked = True Then
                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    rpt.Load(Application.StartupPath & "\reports\Bill_details_EN.rpt")

                Else
                    rpt.Load(Application.StartupPath & "\reports\Bill_details_EN.rpt")


                End If
            ElseIf RadioButton2.Checked = True Then
                If inventory_management.ToolStripStatusLabel5.Text = " AR" Then
                    rpt.Load(Application.StartupPath & "\reports\Bill_details_EN_A4.rpt")

                Else
                    rpt.Load(Application.StartupPath & "\reports\Bill_details_EN_A4.rpt")

                End If
            End If
            ' Logon is applied, and any report already shown in the viewer is closed, before
            ' parameters are set and the new document is attached.
            ClassCrystalReport.ApplyReportLogon(rpt)
            ClassCrystalReport.CloseShownReport(report.CrystalReportViewer1)
            rpt.SetParameterValue("fromdate", fromdate.Value)
            rpt.SetParameterValue("todate", todate.Value)
            rpt.SetParameterValue("mode", "Purchase")

            ' With no supplier chosen, the header parameter reads "All Supplier", which matches
            ' the date-only filter built in Display_btn_Click.
            If supp_name.Text = "" Then
                rpt.SetParameterValue("supplier", "All Supplier")
            Else
                rpt.SetParameterValue("supplier", supp_name.Text)

            End If
            report.CrystalReportViewer1.RefreshReport()


            report.CrystalReportViewer1.ReportSource = rpt
            report.CrystalReportViewer1.Visible = True
            report.Show()

        Catch ex As Exception
            MsgBox("Error: " & ex.Source & ": " & ex.Message, vbOKOnly, "Connection Error !!")

        End Try

    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Me.Close()

    End Sub

    ''' <summary>
    ''' Works forward from the gross amount: base = gross − discount, VAT = 15% of base, net = base
    ''' + VAT. For example, gross 200 and discount 20 give base 180, VAT 27.00 and net 207.00. Val
    ''' reads an empty box as 0.
    ''' </summary>
    Private Sub gross_amt_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles gross_amt_txt.KeyUp
        Dim base_amt As Decimal
        base_amt = Val(gross_amt_txt.Text) - Val(disc_amt_txt.Text)
        vat_amt_txt.Text = Format((Val(base_amt * Val(15))) / 100, "0.00")
        net_amt_txt.Text = Format((Val(base_amt) + Val(vat_amt_txt.Text)), "0.00")

        ' An empty discount is shown as 0 once gross has been typed.
        If disc_amt_txt.Text = "" Then
            disc_amt_txt.Text = 0
        End If

    End Sub

    ''' <summary>
    ''' Same forward calculation as for gross, so editing the discount updates VAT and net at once.
    ''' For example, gross 100 and discount 10 give VAT 13.50 and net 103.50.
    ''' </summary>
    Private Sub disc_amt_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles disc_amt_txt.KeyUp
        Dim base_amt As Decimal
        base_amt = Val(gross_amt_txt.Text) - Val(disc_amt_txt.Text)
        vat_amt_txt.Text = Format((Val(base_amt * Val(15))) / 100, "0.00")
        net_amt_txt.Text = Format((Val(base_amt) + Val(vat_amt_txt.Text)), "0.00")

    End Sub

    ''' <summary>
    ''' Works backward from a VAT-inclusive net: VAT = net × 15 / 115, and gross = net − VAT, using
    ''' the rounded VAT. For example, net 115 gives VAT 15.00 and gross 100.00. No discount is added
    ''' back into gross.
    ''' </summary>
    Private Sub net_amt_txt_KeyUp(sender As Object, e As KeyEventArgs) Handles net_amt_txt.KeyUp
        Dim net_amt As Decimal
        net_amt = CDec(Val(net_amt_txt.Text))
        vat_amt_txt.Text = Format((Val(net_amt * Val(15))) / 115, "0.00")
        gross_amt_txt.Text = Format((Val(net_amt) - Val(vat_amt_txt.Text)), "0.00")

        If disc_amt_txt.Text = "" Then
            disc_amt_txt.Text = 0
        End If

    End Sub


    Private Sub gross_amt_txt_TextChanged(sender As Object, e As EventArgs) Handles gross_amt_txt.TextChanged

    End Sub

    ''' <summary>
    ''' Lets only control keys, digits and a single dot through from the keyboard, so Val in the
    ''' KeyUp handlers reads the whole amount.
    ''' </summary>
    Private Sub net_amt_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles net_amt_txt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "." AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The same key filter as the net box: digits, control keys such as Backspace, and at most one
    ''' dot.
    ''' </summary>
    Private Sub disc_amt_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles disc_amt_txt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "." AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    ''' <summary>
    ''' The same key filter, so gross never holds a second dot for Val to stop at.
    ''' </summary>
    Private Sub gross_amt_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles gross_amt_txt.KeyPress

        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "." AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If

    End Sub

    Private Sub vat_amt_txt_TextChanged(sender As Object, e As EventArgs) Handles vat_amt_txt.TextChanged

    End Sub

    ''' <summary>
    ''' The same key filter applied to the VAT box, even though the KeyUp handlers normally fill it.
    ''' </summary>
    Private Sub vat_amt_txt_KeyPress(sender As Object, e As KeyPressEventArgs) Handles vat_amt_txt.KeyPress
        If Not Char.IsControl(e.KeyChar) AndAlso Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> "." Then
            e.Handled = True
        End If

        ' only allow one decimal point
        If e.KeyChar = "." AndAlso TryCast(sender, TextBox).Text.IndexOf("."c) > -1 Then
            e.Handled = True
        End If
    End Sub

    Private Sub net_amt_txt_TextChanged(sender As Object, e As EventArgs) Handles net_amt_txt.TextChanged

    End Sub
End Class
