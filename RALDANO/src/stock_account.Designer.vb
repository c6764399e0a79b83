<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class stock_account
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(stock_account))
        Me.fromdate1 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.del_btn = New System.Windows.Forms.Button()
        Me.rport_btn = New System.Windows.Forms.Button()
        Me.yearly_close = New System.Windows.Forms.Button()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Display_btn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.stock_amt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.todate1 = New System.Windows.Forms.DateTimePicker()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.trx_no_txt = New System.Windows.Forms.TextBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'fromdate1
        '
        Me.fromdate1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.fromdate1, "fromdate1")
        Me.fromdate1.Name = "fromdate1"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.del_btn)
        Me.GroupBox1.Controls.Add(Me.rport_btn)
        Me.GroupBox1.Controls.Add(Me.yearly_close)
        Me.GroupBox1.Controls.Add(Me.Button2)
        Me.GroupBox1.Controls.Add(Me.Display_btn)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'del_btn
        '
        resources.ApplyResources(Me.del_btn, "del_btn")
        Me.del_btn.Name = "del_btn"
        Me.del_btn.UseVisualStyleBackColor = True
        '
        'rport_btn
        '
        resources.ApplyResources(Me.rport_btn, "rport_btn")
        Me.rport_btn.Name = "rport_btn"
        Me.rport_btn.UseVisualStyleBackColor = True
        '
        'yearly_close
        '
        resources.ApplyResources(Me.yearly_close, "yearly_close")
        Me.yearly_close.Name = "yearly_close"
        Me.yearly_close.UseVisualStyleBackColor = True
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Display_btn
        '
        resources.ApplyResources(Me.Display_btn, "Display_btn")
        Me.Display_btn.Name = "Display_btn"
        Me.Display_btn.UseVisualStyleBackColor = True
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Name = "Label1"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.ForeColor = System.Drawing.Color.White
        Me.Label6.Name = "Label6"
        '
        'stock_amt
        '
        resources.ApplyResources(Me.stock_amt, "stock_amt")
        Me.stock_amt.Name = "stock_amt"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Name = "Label7"
        '
        'todate1
        '
        Me.todate1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        resources.ApplyResources(Me.todate1, "todate1")
        Me.todate1.Name = "todate1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.DataGridView1)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToAddRows = False
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeColumns = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.White
        Me.Label2.Name = "Label2"
        '
        'trx_no_txt
        '
        resources.ApplyResources(Me.trx_no_txt, "trx_no_txt")
        Me.trx_no_txt.Name = "trx_no_txt"
        '
        'stock_account
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.SteelBlue
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.trx_no_txt)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.todate1)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.stock_amt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.fromdate1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "stock_account"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fromdate1 As DateTimePicker
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents yearly_close As Button
    Friend WithEvents Button2 As Button
    Friend WithEvents Display_btn As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents stock_amt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents todate1 As DateTimePicker
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents DataGridView1 As DataGridView
    Friend WithEvents Label2 As Label
    Friend WithEvents trx_no_txt As TextBox
    Friend WithEvents rport_btn As Button
    Friend WithEvents del_btn As Button
End Class
