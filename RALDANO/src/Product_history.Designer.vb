<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Product_history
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
        Me.item_txt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.fromDate = New System.Windows.Forms.DateTimePicker()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.toDate = New System.Windows.Forms.DateTimePicker()
        Me.searchbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.filterPanel.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Headerlabel.Size = New System.Drawing.Size(1000, 30)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Item History"
        '
        'filterPanel
        '
        Me.filterPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.filterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.filterPanel.Controls.Add(Me.Label1)
        Me.filterPanel.Controls.Add(Me.item_txt)
        Me.filterPanel.Controls.Add(Me.Label2)
        Me.filterPanel.Controls.Add(Me.fromDate)
        Me.filterPanel.Controls.Add(Me.Label3)
        Me.filterPanel.Controls.Add(Me.toDate)
        Me.filterPanel.Controls.Add(Me.searchbtn)
        Me.filterPanel.Controls.Add(Me.exitbtn)
        Me.filterPanel.Location = New System.Drawing.Point(5, 35)
        Me.filterPanel.Name = "filterPanel"
        Me.filterPanel.Size = New System.Drawing.Size(990, 44)
        Me.filterPanel.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Barcode / Name"
        '
        'item_txt
        '
        Me.item_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.item_txt.Location = New System.Drawing.Point(95, 10)
        Me.item_txt.Name = "item_txt"
        Me.item_txt.Size = New System.Drawing.Size(220, 20)
        Me.item_txt.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(325, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(30, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "From"
        '
        'fromDate
        '
        Me.fromDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.fromDate.Location = New System.Drawing.Point(360, 10)
        Me.fromDate.Name = "fromDate"
        Me.fromDate.Size = New System.Drawing.Size(110, 20)
        Me.fromDate.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(480, 14)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(20, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "To"
        '
        'toDate
        '
        Me.toDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.toDate.Location = New System.Drawing.Point(505, 10)
        Me.toDate.Name = "toDate"
        Me.toDate.Size = New System.Drawing.Size(110, 20)
        Me.toDate.TabIndex = 7
        '
        'searchbtn
        '
        Me.searchbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.searchbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.searchbtn.Location = New System.Drawing.Point(630, 6)
        Me.searchbtn.Name = "searchbtn"
        Me.searchbtn.Size = New System.Drawing.Size(85, 30)
        Me.searchbtn.TabIndex = 8
        Me.searchbtn.Text = "Search"
        Me.searchbtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.exitbtn.Location = New System.Drawing.Point(720, 6)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(85, 30)
        Me.exitbtn.TabIndex = 9
        Me.exitbtn.Text = "Exit"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'records_Gridview
        '
        Me.records_Gridview.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeRows = False
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Location = New System.Drawing.Point(5, 84)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.Size = New System.Drawing.Size(990, 470)
        Me.records_Gridview.TabIndex = 10
        '
        'Product_history
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 560)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.filterPanel)
        Me.Controls.Add(Me.records_Gridview)
        Me.Name = "Product_history"
        Me.Text = "Item History"
        Me.filterPanel.ResumeLayout(False)
        Me.filterPanel.PerformLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As System.Windows.Forms.Label
    Friend WithEvents filterPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents item_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents fromDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents toDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents searchbtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents records_Gridview As System.Windows.Forms.DataGridView
End Class
