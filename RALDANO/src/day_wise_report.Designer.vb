<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class day_wise_report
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(day_wise_report))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.sales_rad = New System.Windows.Forms.RadioButton()
        Me.purch_rad = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.quarter_rad = New System.Windows.Forms.RadioButton()
        Me.year_rad = New System.Windows.Forms.RadioButton()
        Me.month_rad = New System.Windows.Forms.RadioButton()
        Me.day_rad = New System.Windows.Forms.RadioButton()
        Me.display_btn = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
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
        'todate
        '
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        '
        'sales_rad
        '
        resources.ApplyResources(Me.sales_rad, "sales_rad")
        Me.sales_rad.ForeColor = System.Drawing.Color.Black
        Me.sales_rad.Name = "sales_rad"
        Me.sales_rad.TabStop = True
        Me.sales_rad.UseVisualStyleBackColor = True
        '
        'purch_rad
        '
        resources.ApplyResources(Me.purch_rad, "purch_rad")
        Me.purch_rad.ForeColor = System.Drawing.Color.Black
        Me.purch_rad.Name = "purch_rad"
        Me.purch_rad.TabStop = True
        Me.purch_rad.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.quarter_rad)
        Me.GroupBox1.Controls.Add(Me.year_rad)
        Me.GroupBox1.Controls.Add(Me.month_rad)
        Me.GroupBox1.Controls.Add(Me.day_rad)
        Me.GroupBox1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'quarter_rad
        '
        resources.ApplyResources(Me.quarter_rad, "quarter_rad")
        Me.quarter_rad.ForeColor = System.Drawing.Color.Black
        Me.quarter_rad.Name = "quarter_rad"
        Me.quarter_rad.TabStop = True
        Me.quarter_rad.UseVisualStyleBackColor = True
        '
        'year_rad
        '
        resources.ApplyResources(Me.year_rad, "year_rad")
        Me.year_rad.ForeColor = System.Drawing.Color.Black
        Me.year_rad.Name = "year_rad"
        Me.year_rad.TabStop = True
        Me.year_rad.UseVisualStyleBackColor = True
        '
        'month_rad
        '
        resources.ApplyResources(Me.month_rad, "month_rad")
        Me.month_rad.ForeColor = System.Drawing.Color.Black
        Me.month_rad.Name = "month_rad"
        Me.month_rad.TabStop = True
        Me.month_rad.UseVisualStyleBackColor = True
        '
        'day_rad
        '
        resources.ApplyResources(Me.day_rad, "day_rad")
        Me.day_rad.ForeColor = System.Drawing.Color.Black
        Me.day_rad.Name = "day_rad"
        Me.day_rad.TabStop = True
        Me.day_rad.UseVisualStyleBackColor = True
        '
        'display_btn
        '
        Me.display_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.display_btn, "display_btn")
        Me.display_btn.Name = "display_btn"
        Me.display_btn.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Panel1.Controls.Add(Me.Button2)
        Me.Panel1.Controls.Add(Me.display_btn)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'day_wise_report
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.AliceBlue
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.purch_rad)
        Me.Controls.Add(Me.sales_rad)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.fromdate)
        Me.Controls.Add(Me.todate)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "day_wise_report"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Label1 As Label
    Friend WithEvents From As Label
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents sales_rad As RadioButton
    Friend WithEvents purch_rad As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents year_rad As RadioButton
    Friend WithEvents month_rad As RadioButton
    Friend WithEvents day_rad As RadioButton
    Friend WithEvents display_btn As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents quarter_rad As RadioButton
    Friend WithEvents Panel1 As Panel
End Class
