' Finds and drives the program's screens in the tests, as a user's clicks reach them.
Imports System.Reflection

Public Module Screens

    Private Const Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Static Or BindingFlags.Public Or BindingFlags.NonPublic

    ' the dialogs a test opened: a closed dialog is only hidden, and is disposed when the test ends
    Public ReadOnly Dialogs As New List(Of Form)

    Public Function Field(Of T)(f As Control, name As String) As T
        Return CType(CObj(f.Controls.Find(name, True).First()), T)
    End Function

    Public Function Opened(Of T As Form)() As T
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    Public Iterator Function AllItems(items As ToolStripItemCollection) As IEnumerable(Of ToolStripItem)
        For Each i As ToolStripItem In items
            Yield i
            If TypeOf i Is ToolStripDropDownItem Then
                For Each c In AllItems(CType(i, ToolStripDropDownItem).DropDownItems)
                    Yield c
                Next
            End If
        Next
    End Function

    Public Iterator Function Controls(c As Control) As IEnumerable(Of Control)
        For Each child As Control In c.Controls
            Yield child
            For Each g In Controls(child)
                Yield g
            Next
        Next
    End Function

    Public Function Item(f As Control, name As String) As ToolStripItem
        Return Controls(f).OfType(Of ToolStrip)().SelectMany(Function(s) AllItems(s.Items)).First(Function(i) i.Name = name)
    End Function

    Public Sub Menu(im As Form, name As String)
        Item(im, name).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>The program's default instance of a screen (My.Forms), as its menus open it.</summary>
    Public Function Screen(Of T As Form)() As T
        Dim forms = GetType(login).Assembly.GetType("RALDANO.My.MyProject").GetProperty("Forms", Flags).GetValue(Nothing)
        Return CType(forms.GetType().GetProperty(GetType(T).Name, Flags).GetValue(forms), T)
    End Function

    Public Sub Click(f As Control, name As String)
        Dim c = Field(Of Control)(f, name)
        c.GetType().GetMethod("PerformClick", Type.EmptyTypes).Invoke(c, Nothing)
        Application.DoEvents()
    End Sub

    ''' <summary>A private handler of a screen, called as its control's event calls it.</summary>
    Public Sub Raise(f As Object, handler As String, e As EventArgs)
        f.GetType().GetMethod(handler, Flags).Invoke(f, {Nothing, e})
    End Sub

    ''' <summary>Runs sql through the program's Class1 with values as @p0, @p1, …; it must succeed.</summary>
    Public Sub Exec(sql As String, ParamArray values As Object())
        Dim obj As New Class1
        For i = 0 To values.Length - 1
            obj.cmd.Parameters.AddWithValue("@p" & i, values(i))
        Next
        Dim result As String = obj.execon(sql)
        Assert.True(IsNumeric(result), result)
    End Sub

    ''' <summary>Runs act once on the first visible screen of type T, e.g. a dialog that a click opens.</summary>
    Public Function OnShown(Of T As Form)(act As Action(Of T)) As IDisposable
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                Dim f = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(x) x.Visible)
                                If f IsNot Nothing Then
                                    tm.Stop()
                                    Dialogs.Add(f)
                                    act(f)
                                End If
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>
    ''' Disposes the dialogs the test opened. Mono's finalizer would lay an undisposed one out again on its
    ''' own thread after the display is gone and end the run.
    ''' </summary>
    Public Sub DisposeDialogs()
        For Each d In Dialogs.Distinct().Where(Function(x) Not x.IsDisposed).ToList()
            DisposeScreen(d)
        Next
        Dialogs.Clear()
    End Sub

    ''' <summary>Answers each message box with OK (Yes for a yes/no box) and keeps its caption and text in shown.</summary>
    Public Function AnswerOk(Optional shown As List(Of String) = Nothing) As IDisposable
        Dim tm As New System.Windows.Forms.Timer With {.Interval = 100}
        AddHandler tm.Tick, Sub()
                                For Each f In Application.OpenForms.Cast(Of Form)().Where(Function(x) x.GetType().Name = "MessageBoxForm" AndAlso x.Visible).ToList()
                                    Dim t = f.GetType()
                                    shown?.Add(f.Text & ": " & CStr(t.GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f)))
                                    Dim kind = CType(t.GetField("msgbox_buttons", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(f), MessageBoxButtons)
                                    Dim answer = If(kind = MessageBoxButtons.YesNo OrElse kind = MessageBoxButtons.YesNoCancel, "YesClick", "OkClick")
                                    t.GetMethod(answer, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f, {f, EventArgs.Empty})
                                Next
                            End Sub
        tm.Start()
        Return tm
    End Function

    ''' <summary>Text typed into a box: its KeyUp event fires as a key would fire it.</summary>
    Public Sub Typed(box As Control, text As String)
        box.Text = text
        GetType(Control).GetMethod("OnKeyUp", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(box, {New KeyEventArgs(Keys.D0)})
    End Sub

    ''' <summary>Types admin with an empty password into login and presses Ok, as a user signs in.</summary>
    Public Sub SignIn(f As login)
        f.Show()
        Application.DoEvents()
        Field(Of ComboBox)(f, "usernametxt1").Text = "admin"
        Field(Of TextBox)(f, "PasswordText").Text = ""
        Field(Of Button)(f, "OK").PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Signs in as admin through the program's startup login (which opens inventory_management) and runs job
    ''' on it, each message box answered with OK/Yes and kept in shown. The screens' clocks are
    ''' DateTimePickers that Mono parses with the culture's own time pattern, so the job runs in a culture
    ''' with a 12-hour clock, as a Windows desktop would have.
    ''' </summary>
    Public Sub SignedIn(shown As List(Of String), job As Action(Of inventory_management))
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        UseTestDatabase()
        Try
            ' the program starts with login's default instance, whose user name the screens read back
            Using AnswerOk(shown)
                SignIn(Screen(Of login)())
                job(CType(Class_sharedData.MainForm, inventory_management))
            End Using
        Finally
            DisposeDialogs()
            ' closing the parent ends the process (End), so it and its login are only hidden, as in the program
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>
    ''' Signs in as admin through a new login with the shop type in settings and this computer's theme in
    ''' Computer_settings (both of which login reads to choose the parent) and runs job on the parent it opens,
    ''' each message box answered with OK and kept in shown. Both settings go back to Super Market and theme1.
    ''' </summary>
    Public Sub SignedIn(shopType As String, theme As String, shown As List(Of String), job As Action(Of Form))
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-US")
        UseTestDatabase()
        Exec("UPDATE [settings] SET [shop_type] = @p0", shopType)
        Exec("UPDATE [Computer_settings] SET [Themes] = @p0 WHERE [system_name] = @p1", theme, SystemInformation.ComputerName)
        Dim f As New login()
        Try
            Using AnswerMessageBoxes(shown, DialogResult.OK)
                SignIn(f)
                job(Class_sharedData.MainForm)
            End Using
        Finally
            Exec("UPDATE [settings] SET [shop_type] = @p0", "Super Market")
            Exec("UPDATE [Computer_settings] SET [Themes] = @p0 WHERE [system_name] = @p1", "theme1", SystemInformation.ComputerName)
            ' closing the parent ends the process (End), so it is only hidden, as in the program
            If Class_sharedData.MainForm IsNot Nothing Then Class_sharedData.MainForm.Hide()
            f.Hide()
            DisposeDialogs()
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    ''' <summary>A category (15 % VAT), a unit and a product with that unit, each through its own master screen.</summary>
    Public Sub NewProduct(im As inventory_management, barcode As String, cost As String, price As String)
        Menu(im, "CategoryToolStripMenuItem1")
        Dim cat = Opened(Of category)()
        Field(Of TextBox)(cat, "categorynameENtxt").Text = "Cat " & barcode
        Field(Of TextBox)(cat, "categorynameARtxt").Text = "فئة " & barcode   ' both names are checked for repeats
        Field(Of ComboBox)(cat, "vat_cgst_comp").SelectedIndex = 1
        Field(Of Button)(cat, "savebtn").PerformClick()
        cat.Close()
        Menu(im, "UnitToolStripMenuItem")
        Dim un = Opened(Of unit_master)()
        Field(Of TextBox)(un, "unitNameEn_txt").Text = "U" & barcode
        Field(Of Button)(un, "savebtn").PerformClick()
        un.Close()
        Using OnShown(Of Product_Master)(Sub(pm)
                                             Field(Of TextBox)(pm, "name_en_txt").Text = "Item " & barcode
                                             Field(Of ComboBox)(pm, "categoryCombo").Text = "Cat " & barcode
                                             Dim units = Field(Of DataGridView)(pm, "unitsGrid").Rows(0)
                                             units.Cells("barcode").Value = barcode
                                             units.Cells("unit").Value = "U" & barcode
                                             units.Cells("cost").Value = cost
                                             units.Cells("sale_price").Value = price
                                             Field(Of Button)(pm, "savebtn").PerformClick()
                                             pm.Close()
                                         End Sub)
            Menu(im, "ProductMasterToolStripMenuItem2")
        End Using
    End Sub

    ''' <summary>A click on a button, or on a card or label as the mouse gives it.</summary>
    Public Sub Click(c As Control)
        If TypeOf c Is Button Then
            CType(c, Button).PerformClick()
        Else
            GetType(Control).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {EventArgs.Empty})
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>Opens a voucher from its menu and enters barcode as its product search box takes it.</summary>
    Public Function Voucher(im As inventory_management, menuName As String, barcode As String, qty As String) As voucherForm
        Menu(im, menuName)
        Dim v = Opened(Of voucherForm)()
        Field(Of TextBox)(v, "barcode_txt").Text = barcode
        Raise(v, "barcode_txt_KeyPress", New KeyPressEventArgs(ChrW(13)))
        If qty IsNot Nothing Then
            ' the full search box fills the entry fields; the quantity is typed and the line added
            Field(Of TextBox)(v, "qtytxt").Text = qty
            Raise(v, "addbtn_Click", EventArgs.Empty)
        End If
        Return v
    End Function

    ''' <summary>Saves the voucher, paying in cash in the checkout where the voucher asks for it.</summary>
    Public Function Save(v As voucherForm) As String
        Dim no = Field(Of Control)(v, "invoicenotxt").Text
        Using OnShown(Of Checkout)(Sub(c) Field(Of Button)(c, "checkout_save_btn").PerformClick())
            Field(Of Button)(v, "savebtn").PerformClick()
        End Using
        Application.DoEvents()
        Return no
    End Function

    ''' <summary>Presses the Print button of a print preview: under Mono the first button of its ToolBar.</summary>
    Public Sub PressPrint(ppd As PrintPreviewDialog)
        ' the preview draws its pages first, as a person sees them before pressing Print; a page drawn
        ' after the press would take the document back to the preview's print controller
        For i = 1 To 20
            Application.DoEvents()
            Threading.Thread.Sleep(50)
        Next
        Dim tb = ppd.Controls.OfType(Of ToolBar)().First()
        GetType(ToolBar).GetMethod("OnButtonClick", Flags).Invoke(tb, {New ToolBarButtonClickEventArgs(tb.Buttons(0))})
    End Sub

    ''' <summary>The text of a PDF file (pdftotext -layout), ligatures such as "ffi" spelt out.</summary>
    Public Function PdfText(path As String) As String
        Using p = Diagnostics.Process.Start(New Diagnostics.ProcessStartInfo("pdftotext", "-layout """ & path & """ -") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            Dim text = p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return text.Normalize(System.Text.NormalizationForm.FormKC)
        End Using
    End Function

    ''' <summary>
    ''' The text of the first PDF that the printer stand-in (cups-pdf, $HOME/PDF) writes from since on and
    ''' that holds mark, or Nothing when none comes; cups-pdf takes a few seconds, so it is waited for.
    ''' </summary>
    Public Function PrintedPdf(since As DateTime, mark As String) As String
        Dim folder = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        For i = 1 To 60
            If Directory.Exists(folder) Then
                For Each f In New DirectoryInfo(folder).GetFiles("*.pdf").Where(Function(x) x.LastWriteTimeUtc >= since.ToUniversalTime().AddSeconds(-1))
                    Dim text = PdfText(f.FullName)
                    If text.Contains(mark) Then Return text
                Next
            End If
            Threading.Thread.Sleep(500)
        Next
        Return Nothing
    End Function
End Module
