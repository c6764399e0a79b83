<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Transaction_history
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
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.filterPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.voucherCombo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.toDate = New System.Windows.Forms.DateTimePicker()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.client_txt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.voucher_no_txt = New System.Windows.Forms.TextBox()
        Me.searchbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.invoiceGrid = New System.Windows.Forms.DataGridView()
        Me.linesGrid = New System.Windows.Forms.DataGridView()
        Me.filterPanel.SuspendLayout()
        CType(Me.invoiceGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.linesGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        Me.Headerlabel.Font = New System.Drawing.Font("Segoe UI", 11.25!, System.Drawing.FontStyle.Bold)
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(1100, 30)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Transaction History"
        '
        'filterPanel
        '
        Me.filterPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.filterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.filterPanel.Controls.Add(Me.Label1)
        Me.filterPanel.Controls.Add(Me.voucherCombo)
        Me.filterPanel.Controls.Add(Me.Label2)
        Me.filterPanel.Controls.Add(Me.fromDate)
        Me.filterPanel.Controls.Add(Me.Label3)
        Me.filterPanel.Controls.Add(Me.toDate)
        Me.filterPanel.Controls.Add(Me.Label4)
        Me.filterPanel.Controls.Add(Me.client_txt)
        Me.filterPanel.Controls.Add(Me.Label5)
        Me.filterPanel.Controls.Add(Me.voucher_no_txt)
        Me.filterPanel.Controls.Add(Me.searchbtn)
        Me.filterPanel.Controls.Add(Me.exitbtn)
        Me.filterPanel.Location = New System.Drawing.Point(5, 35)
        Me.filterPanel.Name = "filterPanel"
        Me.filterPanel.Size = New System.Drawing.Size(1090, 44)
        Me.filterPanel.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(47, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Voucher"
        '
        'voucherCombo
        '
        Me.voucherCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.voucherCombo.FormattingEnabled = True
        Me.voucherCombo.Location = New System.Drawing.Point(58, 10)
        Me.voucherCombo.Name = "voucherCombo"
        Me.voucherCombo.Size = New System.Drawing.Size(150, 21)
        Me.voucherCombo.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(218, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "From"
        '
        'fromDate
        '
        Me.fromDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.fromDate.Location = New System.Drawing.Point(252, 10)
        Me.fromDate.Name = "fromDate"
        Me.fromDate.Size = New System.Drawing.Size(110, 20)
        Me.fromDate.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(372, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "To"
        '
        'toDate
        '
        Me.toDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.toDate.Location = New System.Drawing.Point(396, 10)
        Me.toDate.Name = "toDate"
        Me.toDate.Size = New System.Drawing.Size(110, 20)
        Me.toDate.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(516, 14)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(33, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Client"
        '
        'client_txt
        '
        Me.client_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.client_txt.Location = New System.Drawing.Point(555, 10)
        Me.client_txt.Name = "client_txt"
        Me.client_txt.Size = New System.Drawing.Size(170, 20)
        Me.client_txt.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(735, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(61, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Voucher No"
        '
        'voucher_no_txt
        '
        Me.voucher_no_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.voucher_no_txt.Location = New System.Drawing.Point(802, 10)
        Me.voucher_no_txt.Name = "voucher_no_txt"
        Me.voucher_no_txt.Size = New System.Drawing.Size(100, 20)
        Me.voucher_no_txt.TabIndex = 11
        '
        'searchbtn
        '
        Me.searchbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.searchbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.searchbtn.Location = New System.Drawing.Point(912, 6)
        Me.searchbtn.Name = "searchbtn"
        Me.searchbtn.Size = New System.Drawing.Size(80, 30)
        Me.searchbtn.TabIndex = 12
        Me.searchbtn.Text = "Search"
        Me.searchbtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.exitbtn.Location = New System.Drawing.Point(998, 6)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(80, 30)
        Me.exitbtn.TabIndex = 13
        Me.exitbtn.Text = "Exit"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'invoiceGrid
        '
        Me.invoiceGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.invoiceGrid.AllowUserToAddRows = False
        Me.invoiceGrid.AllowUserToDeleteRows = False
        Me.invoiceGrid.AllowUserToResizeRows = False
        Me.invoiceGrid.BackgroundColor = System.Drawing.Color.White
        Me.invoiceGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.invoiceGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.invoiceGrid.MultiSelect = False
        Me.invoiceGrid.RowHeadersVisible = False
        Me.invoiceGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.invoiceGrid.Location = New System.Drawing.Point(5, 84)
        Me.invoiceGrid.Name = "invoiceGrid"
        Me.invoiceGrid.Size = New System.Drawing.Size(1090, 300)
        Me.invoiceGrid.TabIndex = 14
        '
        'linesGrid
        '
        Me.linesGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.linesGrid.AllowUserToAddRows = False
        Me.linesGrid.AllowUserToDeleteRows = False
        Me.linesGrid.AllowUserToResizeRows = False
        Me.linesGrid.BackgroundColor = System.Drawing.Color.White
        Me.linesGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.linesGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.linesGrid.MultiSelect = False
        Me.linesGrid.RowHeadersVisible = False
        Me.linesGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.linesGrid.Location = New System.Drawing.Point(5, 390)
        Me.linesGrid.Name = "linesGrid"
        Me.linesGrid.Size = New System.Drawing.Size(1090, 225)
        Me.linesGrid.TabIndex = 15
        '
        'Transaction_history
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 620)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.filterPanel)
        Me.Controls.Add(Me.invoiceGrid)
        Me.Controls.Add(Me.linesGrid)
        Me.Name = "Transaction_history"
        Me.Text = "Transaction History"
        Me.filterPanel.ResumeLayout(False)
        Me.filterPanel.PerformLayout()
        CType(Me.invoiceGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.linesGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As System.Windows.Forms.Label
    Friend WithEvents filterPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents voucherCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents toDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents client_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents voucher_no_txt As System.Windows.Forms.TextBox
    Friend WithEvents searchbtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents invoiceGrid As System.Windows.Forms.DataGridView
    Friend WithEvents linesGrid As System.Windows.Forms.DataGridView
End Class
