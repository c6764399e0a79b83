<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class transaction_delete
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(transaction_delete))
        Me.sales_check = New System.Windows.Forms.CheckBox()
        Me.purchase_check = New System.Windows.Forms.CheckBox()
        Me.product_master_check = New System.Windows.Forms.CheckBox()
        Me.category_check = New System.Windows.Forms.CheckBox()
        Me.opening_stock_check = New System.Windows.Forms.CheckBox()
        Me.customer_check = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.deletebtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.supplier_master = New System.Windows.Forms.CheckBox()
        Me.Capital_check = New System.Windows.Forms.CheckBox()
        Me.Bank_check = New System.Windows.Forms.CheckBox()
        Me.Payroll_check = New System.Windows.Forms.CheckBox()
        Me.Payment_check = New System.Windows.Forms.CheckBox()
        Me.receipts_check = New System.Windows.Forms.CheckBox()
        Me.Customer_Services_check = New System.Windows.Forms.CheckBox()
        Me.journal_Entry_check = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'sales_check
        '
        resources.ApplyResources(Me.sales_check, "sales_check")
        Me.sales_check.Name = "sales_check"
        Me.sales_check.UseVisualStyleBackColor = True
        '
        'purchase_check
        '
        resources.ApplyResources(Me.purchase_check, "purchase_check")
        Me.purchase_check.Name = "purchase_check"
        Me.purchase_check.UseVisualStyleBackColor = True
        '
        'product_master_check
        '
        resources.ApplyResources(Me.product_master_check, "product_master_check")
        Me.product_master_check.Name = "product_master_check"
        Me.product_master_check.UseVisualStyleBackColor = True
        '
        'category_check
        '
        resources.ApplyResources(Me.category_check, "category_check")
        Me.category_check.Name = "category_check"
        Me.category_check.UseVisualStyleBackColor = True
        '
        'opening_stock_check
        '
        resources.ApplyResources(Me.opening_stock_check, "opening_stock_check")
        Me.opening_stock_check.Name = "opening_stock_check"
        Me.opening_stock_check.UseVisualStyleBackColor = True
        '
        'customer_check
        '
        resources.ApplyResources(Me.customer_check, "customer_check")
        Me.customer_check.Name = "customer_check"
        Me.customer_check.UseVisualStyleBackColor = True
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Label16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.deletebtn)
        Me.GroupBox1.Controls.Add(Me.exitbtn)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'deletebtn
        '
        resources.ApplyResources(Me.deletebtn, "deletebtn")
        Me.deletebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.deletebtn.Image = My.Resources.Resources.delete1
        Me.deletebtn.Name = "deletebtn"
        Me.deletebtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.Image = My.Resources.Resources.Users_Exit_icon
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'supplier_master
        '
        resources.ApplyResources(Me.supplier_master, "supplier_master")
        Me.supplier_master.Name = "supplier_master"
        Me.supplier_master.UseVisualStyleBackColor = True
        '
        'Capital_check
        '
        resources.ApplyResources(Me.Capital_check, "Capital_check")
        Me.Capital_check.Name = "Capital_check"
        Me.Capital_check.UseVisualStyleBackColor = True
        '
        'Bank_check
        '
        resources.ApplyResources(Me.Bank_check, "Bank_check")
        Me.Bank_check.Name = "Bank_check"
        Me.Bank_check.UseVisualStyleBackColor = True
        '
        'Payroll_check
        '
        resources.ApplyResources(Me.Payroll_check, "Payroll_check")
        Me.Payroll_check.Name = "Payroll_check"
        Me.Payroll_check.UseVisualStyleBackColor = True
        '
        'Payment_check
        '
        resources.ApplyResources(Me.Payment_check, "Payment_check")
        Me.Payment_check.Name = "Payment_check"
        Me.Payment_check.UseVisualStyleBackColor = True
        '
        'receipts_check
        '
        resources.ApplyResources(Me.receipts_check, "receipts_check")
        Me.receipts_check.Name = "receipts_check"
        Me.receipts_check.UseVisualStyleBackColor = True
        '
        'Customer_Services_check
        '
        resources.ApplyResources(Me.Customer_Services_check, "Customer_Services_check")
        Me.Customer_Services_check.Name = "Customer_Services_check"
        Me.Customer_Services_check.UseVisualStyleBackColor = True
        '
        'journal_Entry_check
        '
        resources.ApplyResources(Me.journal_Entry_check, "journal_Entry_check")
        Me.journal_Entry_check.Name = "journal_Entry_check"
        Me.journal_Entry_check.UseVisualStyleBackColor = True
        '
        'transaction_delete
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Capital_check)
        Me.Controls.Add(Me.Bank_check)
        Me.Controls.Add(Me.Payroll_check)
        Me.Controls.Add(Me.Payment_check)
        Me.Controls.Add(Me.receipts_check)
        Me.Controls.Add(Me.Customer_Services_check)
        Me.Controls.Add(Me.journal_Entry_check)
        Me.Controls.Add(Me.supplier_master)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label16)
        Me.Controls.Add(Me.opening_stock_check)
        Me.Controls.Add(Me.customer_check)
        Me.Controls.Add(Me.category_check)
        Me.Controls.Add(Me.product_master_check)
        Me.Controls.Add(Me.purchase_check)
        Me.Controls.Add(Me.sales_check)
        Me.Name = "transaction_delete"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents sales_check As System.Windows.Forms.CheckBox
    Friend WithEvents purchase_check As System.Windows.Forms.CheckBox
    Friend WithEvents product_master_check As System.Windows.Forms.CheckBox
    Friend WithEvents category_check As System.Windows.Forms.CheckBox
    Friend WithEvents opening_stock_check As System.Windows.Forms.CheckBox
    Friend WithEvents customer_check As System.Windows.Forms.CheckBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents deletebtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents supplier_master As System.Windows.Forms.CheckBox
    Friend WithEvents Capital_check As System.Windows.Forms.CheckBox
    Friend WithEvents Bank_check As System.Windows.Forms.CheckBox
    Friend WithEvents Payroll_check As System.Windows.Forms.CheckBox
    Friend WithEvents Payment_check As System.Windows.Forms.CheckBox
    Friend WithEvents receipts_check As System.Windows.Forms.CheckBox
    Friend WithEvents Customer_Services_check As System.Windows.Forms.CheckBox
    Friend WithEvents journal_Entry_check As System.Windows.Forms.CheckBox
End Class
