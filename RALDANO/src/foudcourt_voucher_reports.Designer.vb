<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class foudcourt_voucher_reports
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(foudcourt_voucher_reports))
        Me.detail_2_rad = New System.Windows.Forms.RadioButton()
        Me.summary_A4_rad = New System.Windows.Forms.RadioButton()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.searchBtn = New System.Windows.Forms.Button()
        Me.ledger_name_txt = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Foodtxt = New System.Windows.Forms.ComboBox()
        Me.username_txt = New System.Windows.Forms.ComboBox()
        Me.foodtypecomp = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.detail_1_rad = New System.Windows.Forms.RadioButton()
        Me.sumryradbtn = New System.Windows.Forms.RadioButton()
        Me.paytypecomb = New System.Windows.Forms.ComboBox()
        Me.invnotxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.ledgerIdtxt = New System.Windows.Forms.TextBox()
        Me.itemidTxt = New System.Windows.Forms.TextBox()
        Me.GroupWiseRpt_Rad = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'detail_2_rad
        '
        resources.ApplyResources(Me.detail_2_rad, "detail_2_rad")
        Me.detail_2_rad.Name = "detail_2_rad"
        Me.detail_2_rad.TabStop = True
        Me.detail_2_rad.UseVisualStyleBackColor = True
        '
        'summary_A4_rad
        '
        resources.ApplyResources(Me.summary_A4_rad, "summary_A4_rad")
        Me.summary_A4_rad.Name = "summary_A4_rad"
        Me.summary_A4_rad.TabStop = True
        Me.summary_A4_rad.UseVisualStyleBackColor = True
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.ForeColor = System.Drawing.Color.LightCyan
        Me.Headerlabel.Name = "Headerlabel"
        '
        'searchBtn
        '
        Me.searchBtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.searchBtn, "searchBtn")
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.UseVisualStyleBackColor = False
        '
        'ledger_name_txt
        '
        Me.ledger_name_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.ledger_name_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.ledger_name_txt.FormattingEnabled = True
        resources.ApplyResources(Me.ledger_name_txt, "ledger_name_txt")
        Me.ledger_name_txt.Name = "ledger_name_txt"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.Name = "Label7"
        '
        'Foodtxt
        '
        Me.Foodtxt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.Foodtxt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.Foodtxt.FormattingEnabled = True
        resources.ApplyResources(Me.Foodtxt, "Foodtxt")
        Me.Foodtxt.Name = "Foodtxt"
        '
        'username_txt
        '
        Me.username_txt.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.username_txt.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.username_txt.FormattingEnabled = True
        resources.ApplyResources(Me.username_txt, "username_txt")
        Me.username_txt.Name = "username_txt"
        '
        'foodtypecomp
        '
        Me.foodtypecomp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.foodtypecomp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.foodtypecomp.FormattingEnabled = True
        resources.ApplyResources(Me.foodtypecomp, "foodtypecomp")
        Me.foodtypecomp.Name = "foodtypecomp"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'detail_1_rad
        '
        resources.ApplyResources(Me.detail_1_rad, "detail_1_rad")
        Me.detail_1_rad.Name = "detail_1_rad"
        Me.detail_1_rad.TabStop = True
        Me.detail_1_rad.UseVisualStyleBackColor = True
        '
        'sumryradbtn
        '
        resources.ApplyResources(Me.sumryradbtn, "sumryradbtn")
        Me.sumryradbtn.Name = "sumryradbtn"
        Me.sumryradbtn.TabStop = True
        Me.sumryradbtn.UseVisualStyleBackColor = True
        '
        'paytypecomb
        '
        Me.paytypecomb.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.paytypecomb.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.paytypecomb.FormattingEnabled = True
        resources.ApplyResources(Me.paytypecomb, "paytypecomb")
        Me.paytypecomb.Name = "paytypecomb"
        '
        'invnotxt
        '
        Me.invnotxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.invnotxt, "invnotxt")
        Me.invnotxt.Name = "invnotxt"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'From
        '
        resources.ApplyResources(Me.From, "From")
        Me.From.ForeColor = System.Drawing.Color.Black
        Me.From.Name = "From"
        '
        'fromdate
        '
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'todate
        '
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        '
        'ledgerIdtxt
        '
        Me.ledgerIdtxt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ledgerIdtxt, "ledgerIdtxt")
        Me.ledgerIdtxt.Name = "ledgerIdtxt"
        Me.ledgerIdtxt.ReadOnly = True
        '
        'itemidTxt
        '
        Me.itemidTxt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.itemidTxt, "itemidTxt")
        Me.itemidTxt.Name = "itemidTxt"
        Me.itemidTxt.ReadOnly = True
        '
        'GroupWiseRpt_Rad
        '
        resources.ApplyResources(Me.GroupWiseRpt_Rad, "GroupWiseRpt_Rad")
        Me.GroupWiseRpt_Rad.Name = "GroupWiseRpt_Rad"
        Me.GroupWiseRpt_Rad.TabStop = True
        Me.GroupWiseRpt_Rad.UseVisualStyleBackColor = True
        '
        'foudcourt_voucher_reports
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupWiseRpt_Rad)
        Me.Controls.Add(Me.itemidTxt)
        Me.Controls.Add(Me.ledgerIdtxt)
        Me.Controls.Add(Me.detail_2_rad)
        Me.Controls.Add(Me.summary_A4_rad)
        Me.Controls.Add(Me.exitbtn)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.searchBtn)
        Me.Controls.Add(Me.ledger_name_txt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.Foodtxt)
        Me.Controls.Add(Me.username_txt)
        Me.Controls.Add(Me.foodtypecomp)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.detail_1_rad)
        Me.Controls.Add(Me.sumryradbtn)
        Me.Controls.Add(Me.paytypecomb)
        Me.Controls.Add(Me.invnotxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.fromdate)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.todate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "foudcourt_voucher_reports"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents detail_2_rad As RadioButton
    Friend WithEvents summary_A4_rad As RadioButton
    Friend WithEvents exitbtn As Button
    Friend WithEvents Headerlabel As Label
    Friend WithEvents searchBtn As Button
    Friend WithEvents ledger_name_txt As ComboBox
    Friend WithEvents Label7 As Label
    Friend WithEvents Foodtxt As ComboBox
    Friend WithEvents username_txt As ComboBox
    Friend WithEvents foodtypecomp As ComboBox
    Friend WithEvents Label5 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents detail_1_rad As RadioButton
    Friend WithEvents sumryradbtn As RadioButton
    Friend WithEvents paytypecomb As ComboBox
    Friend WithEvents invnotxt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents From As Label
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents ledgerIdtxt As TextBox
    Friend WithEvents itemidTxt As TextBox
    Friend WithEvents GroupWiseRpt_Rad As RadioButton
End Class
