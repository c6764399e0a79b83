<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class vat_details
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(vat_details))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.yearly_rad = New System.Windows.Forms.RadioButton()
        Me.quarterly_Rad = New System.Windows.Forms.RadioButton()
        Me.month_rad = New System.Windows.Forms.RadioButton()
        Me.daily_rad = New System.Windows.Forms.RadioButton()
        Me.searchBtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.sales_return_rad = New System.Windows.Forms.RadioButton()
        Me.purchase_return_rad = New System.Windows.Forms.RadioButton()
        Me.all_rad = New System.Windows.Forms.RadioButton()
        Me.purch_rad = New System.Windows.Forms.RadioButton()
        Me.sales_rad = New System.Windows.Forms.RadioButton()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.yearly_rad)
        Me.GroupBox1.Controls.Add(Me.quarterly_Rad)
        Me.GroupBox1.Controls.Add(Me.month_rad)
        Me.GroupBox1.Controls.Add(Me.daily_rad)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'yearly_rad
        '
        resources.ApplyResources(Me.yearly_rad, "yearly_rad")
        Me.yearly_rad.ForeColor = System.Drawing.Color.Black
        Me.yearly_rad.Name = "yearly_rad"
        Me.yearly_rad.TabStop = True
        Me.yearly_rad.UseVisualStyleBackColor = True
        '
        'quarterly_Rad
        '
        resources.ApplyResources(Me.quarterly_Rad, "quarterly_Rad")
        Me.quarterly_Rad.ForeColor = System.Drawing.Color.Black
        Me.quarterly_Rad.Name = "quarterly_Rad"
        Me.quarterly_Rad.TabStop = True
        Me.quarterly_Rad.UseVisualStyleBackColor = True
        '
        'month_rad
        '
        resources.ApplyResources(Me.month_rad, "month_rad")
        Me.month_rad.ForeColor = System.Drawing.Color.Black
        Me.month_rad.Name = "month_rad"
        Me.month_rad.TabStop = True
        Me.month_rad.UseVisualStyleBackColor = True
        '
        'daily_rad
        '
        resources.ApplyResources(Me.daily_rad, "daily_rad")
        Me.daily_rad.ForeColor = System.Drawing.Color.Black
        Me.daily_rad.Name = "daily_rad"
        Me.daily_rad.TabStop = True
        Me.daily_rad.UseVisualStyleBackColor = True
        '
        'searchBtn
        '
        Me.searchBtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.searchBtn, "searchBtn")
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.MintCream
        Me.Panel1.Controls.Add(Me.exitbtn)
        Me.Panel1.Controls.Add(Me.searchBtn)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.Name = "Headerlabel"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.sales_return_rad)
        Me.GroupBox2.Controls.Add(Me.purchase_return_rad)
        Me.GroupBox2.Controls.Add(Me.all_rad)
        Me.GroupBox2.Controls.Add(Me.purch_rad)
        Me.GroupBox2.Controls.Add(Me.sales_rad)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'sales_return_rad
        '
        resources.ApplyResources(Me.sales_return_rad, "sales_return_rad")
        Me.sales_return_rad.ForeColor = System.Drawing.Color.Black
        Me.sales_return_rad.Name = "sales_return_rad"
        Me.sales_return_rad.TabStop = True
        Me.sales_return_rad.UseVisualStyleBackColor = True
        '
        'purchase_return_rad
        '
        resources.ApplyResources(Me.purchase_return_rad, "purchase_return_rad")
        Me.purchase_return_rad.ForeColor = System.Drawing.Color.Black
        Me.purchase_return_rad.Name = "purchase_return_rad"
        Me.purchase_return_rad.TabStop = True
        Me.purchase_return_rad.UseVisualStyleBackColor = True
        '
        'all_rad
        '
        resources.ApplyResources(Me.all_rad, "all_rad")
        Me.all_rad.ForeColor = System.Drawing.Color.Black
        Me.all_rad.Name = "all_rad"
        Me.all_rad.TabStop = True
        Me.all_rad.UseVisualStyleBackColor = True
        '
        'purch_rad
        '
        resources.ApplyResources(Me.purch_rad, "purch_rad")
        Me.purch_rad.ForeColor = System.Drawing.Color.Black
        Me.purch_rad.Name = "purch_rad"
        Me.purch_rad.TabStop = True
        Me.purch_rad.UseVisualStyleBackColor = True
        '
        'sales_rad
        '
        resources.ApplyResources(Me.sales_rad, "sales_rad")
        Me.sales_rad.ForeColor = System.Drawing.Color.Black
        Me.sales_rad.Name = "sales_rad"
        Me.sales_rad.TabStop = True
        Me.sales_rad.UseVisualStyleBackColor = True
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
        'vat_details
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.todate)
        Me.Controls.Add(Me.fromdate)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "vat_details"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents yearly_rad As RadioButton
    Friend WithEvents quarterly_Rad As RadioButton
    Friend WithEvents month_rad As RadioButton
    Friend WithEvents daily_rad As RadioButton
    Friend WithEvents searchBtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Headerlabel As Label
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents sales_return_rad As RadioButton
    Friend WithEvents purchase_return_rad As RadioButton
    Friend WithEvents all_rad As RadioButton
    Friend WithEvents purch_rad As RadioButton
    Friend WithEvents sales_rad As RadioButton
    Friend WithEvents Label1 As Label
    Friend WithEvents From As Label
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents fromdate As DateTimePicker
End Class
