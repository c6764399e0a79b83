<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class bill_entry
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(bill_entry))
        Me.Label4 = New System.Windows.Forms.Label()
        Me.date_payment = New System.Windows.Forms.DateTimePicker()
        Me.suppliercombo = New System.Windows.Forms.ComboBox()
        Me.trxnotxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.gross_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.purch_rad = New System.Windows.Forms.RadioButton()
        Me.sale_rad = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.del_btn = New System.Windows.Forms.Button()
        Me.exit_btn = New System.Windows.Forms.Button()
        Me.save_btn = New System.Windows.Forms.Button()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.suplier_purch_no = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.net_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.vat_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.disc_amt_txt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.supp_name = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.ComboBox1 = New System.Windows.Forms.ComboBox()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.Display_btn = New System.Windows.Forms.Button()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'date_payment
        '
        Me.date_payment.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.date_payment, "date_payment")
        Me.date_payment.Name = "date_payment"
        '
        'suppliercombo
        '
        Me.suppliercombo.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.suppliercombo.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.suppliercombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.suppliercombo.FormattingEnabled = True
        resources.ApplyResources(Me.suppliercombo, "suppliercombo")
        Me.suppliercombo.Name = "suppliercombo"
        '
        'trxnotxt
        '
        resources.ApplyResources(Me.trxnotxt, "trxnotxt")
        Me.trxnotxt.Name = "trxnotxt"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'gross_amt_txt
        '
        Me.gross_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.gross_amt_txt, "gross_amt_txt")
        Me.gross_amt_txt.Name = "gross_amt_txt"
        '
        'Label12
        '
        resources.ApplyResources(Me.Label12, "Label12")
        Me.Label12.Name = "Label12"
        '
        'purch_rad
        '
        resources.ApplyResources(Me.purch_rad, "purch_rad")
        Me.purch_rad.Checked = True
        Me.purch_rad.Name = "purch_rad"
        Me.purch_rad.TabStop = True
        Me.purch_rad.UseVisualStyleBackColor = True
        '
        'sale_rad
        '
        resources.ApplyResources(Me.sale_rad, "sale_rad")
        Me.sale_rad.Name = "sale_rad"
        Me.sale_rad.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.del_btn)
        Me.GroupBox1.Controls.Add(Me.exit_btn)
        Me.GroupBox1.Controls.Add(Me.save_btn)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'del_btn
        '
        Me.del_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.del_btn, "del_btn")
        Me.del_btn.Name = "del_btn"
        Me.del_btn.UseVisualStyleBackColor = False
        '
        'exit_btn
        '
        Me.exit_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exit_btn, "exit_btn")
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.UseVisualStyleBackColor = False
        '
        'save_btn
        '
        Me.save_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.save_btn, "save_btn")
        Me.save_btn.Name = "save_btn"
        Me.save_btn.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.BackColor = System.Drawing.Color.MintCream
        Me.TabPage1.Controls.Add(Me.suplier_purch_no)
        Me.TabPage1.Controls.Add(Me.Label11)
        Me.TabPage1.Controls.Add(Me.net_amt_txt)
        Me.TabPage1.Controls.Add(Me.Label10)
        Me.TabPage1.Controls.Add(Me.vat_amt_txt)
        Me.TabPage1.Controls.Add(Me.Label9)
        Me.TabPage1.Controls.Add(Me.disc_amt_txt)
        Me.TabPage1.Controls.Add(Me.Label8)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.sale_rad)
        Me.TabPage1.Controls.Add(Me.gross_amt_txt)
        Me.TabPage1.Controls.Add(Me.purch_rad)
        Me.TabPage1.Controls.Add(Me.date_payment)
        Me.TabPage1.Controls.Add(Me.Label4)
        Me.TabPage1.Controls.Add(Me.Label12)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.suppliercombo)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.trxnotxt)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        '
        'suplier_purch_no
        '
        Me.suplier_purch_no.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.suplier_purch_no, "suplier_purch_no")
        Me.suplier_purch_no.Name = "suplier_purch_no"
        '
        'Label11
        '
        resources.ApplyResources(Me.Label11, "Label11")
        Me.Label11.Name = "Label11"
        '
        'net_amt_txt
        '
        Me.net_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.net_amt_txt, "net_amt_txt")
        Me.net_amt_txt.Name = "net_amt_txt"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'vat_amt_txt
        '
        Me.vat_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.vat_amt_txt, "vat_amt_txt")
        Me.vat_amt_txt.Name = "vat_amt_txt"
        '
        'Label9
        '
        resources.ApplyResources(Me.Label9, "Label9")
        Me.Label9.Name = "Label9"
        '
        'disc_amt_txt
        '
        Me.disc_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.disc_amt_txt, "disc_amt_txt")
        Me.disc_amt_txt.Name = "disc_amt_txt"
        '
        'Label8
        '
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'TabPage2
        '
        Me.TabPage2.BackColor = System.Drawing.Color.MintCream
        Me.TabPage2.Controls.Add(Me.supp_name)
        Me.TabPage2.Controls.Add(Me.Label7)
        Me.TabPage2.Controls.Add(Me.Label6)
        Me.TabPage2.Controls.Add(Me.ComboBox1)
        Me.TabPage2.Controls.Add(Me.Button1)
        Me.TabPage2.Controls.Add(Me.Display_btn)
        Me.TabPage2.Controls.Add(Me.RadioButton2)
        Me.TabPage2.Controls.Add(Me.RadioButton1)
        Me.TabPage2.Controls.Add(Me.Label3)
        Me.TabPage2.Controls.Add(Me.Label5)
        Me.TabPage2.Controls.Add(Me.todate)
        Me.TabPage2.Controls.Add(Me.fromdate)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        '
        'supp_name
        '
        Me.supp_name.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.supp_name.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.supp_name.FormattingEnabled = True
        resources.ApplyResources(Me.supp_name, "supp_name")
        Me.supp_name.Name = "supp_name"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'ComboBox1
        '
        Me.ComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBox1.FormattingEnabled = True
        Me.ComboBox1.Items.AddRange(New Object() {resources.GetString("ComboBox1.Items")})
        resources.ApplyResources(Me.ComboBox1, "ComboBox1")
        Me.ComboBox1.Name = "ComboBox1"
        '
        'Button1
        '
        Me.Button1.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = False
        '
        'Display_btn
        '
        Me.Display_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Display_btn, "Display_btn")
        Me.Display_btn.Name = "Display_btn"
        Me.Display_btn.UseVisualStyleBackColor = False
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'todate
        '
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        '
        'fromdate
        '
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        '
        'bill_entry
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "bill_entry"
        Me.GroupBox1.ResumeLayout(False)
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Label4 As Label
    Friend WithEvents date_payment As DateTimePicker
    Friend WithEvents suppliercombo As ComboBox
    Friend WithEvents trxnotxt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents gross_amt_txt As TextBox
    Friend WithEvents Label12 As Label
    Friend WithEvents purch_rad As RadioButton
    Friend WithEvents sale_rad As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents exit_btn As Button
    Friend WithEvents save_btn As Button
    Friend WithEvents del_btn As Button
    Friend WithEvents TabControl1 As TabControl
    Friend WithEvents TabPage1 As TabPage
    Friend WithEvents TabPage2 As TabPage
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents Label3 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents Label6 As Label
    Friend WithEvents ComboBox1 As ComboBox
    Friend WithEvents Button1 As Button
    Friend WithEvents Display_btn As Button
    Friend WithEvents supp_name As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents net_amt_txt As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents vat_amt_txt As TextBox
    Friend WithEvents Label9 As Label
    Friend WithEvents disc_amt_txt As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents suplier_purch_no As TextBox
    Friend WithEvents Label11 As Label
End Class
