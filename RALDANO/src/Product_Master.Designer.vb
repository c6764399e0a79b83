<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Product_Master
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
        Me.detailsPanel = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.code_txt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.name_en_txt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.name_ar_txt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.description_txt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.categoryCombo = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.subCategoryCombo = New System.Windows.Forms.ComboBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.brandCombo = New System.Windows.Forms.ComboBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.storeCombo = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.itemTypeCombo = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.taxStatusCombo = New System.Windows.Forms.ComboBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.min_stock_txt = New System.Windows.Forms.TextBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.max_stock_txt = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.hsn_txt = New System.Windows.Forms.TextBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.location_txt = New System.Windows.Forms.TextBox()
        Me.statuscheckbox = New System.Windows.Forms.CheckBox()
        Me.unitsGrid = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.newbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.searchLabel = New System.Windows.Forms.Label()
        Me.searchTxt = New System.Windows.Forms.TextBox()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.detailsPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.unitsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Headerlabel.Size = New System.Drawing.Size(1100, 30)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Product Master"
        '
        'detailsPanel
        '
        Me.detailsPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.detailsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.detailsPanel.Controls.Add(Me.Label1)
        Me.detailsPanel.Controls.Add(Me.code_txt)
        Me.detailsPanel.Controls.Add(Me.Label2)
        Me.detailsPanel.Controls.Add(Me.name_en_txt)
        Me.detailsPanel.Controls.Add(Me.Label3)
        Me.detailsPanel.Controls.Add(Me.name_ar_txt)
        Me.detailsPanel.Controls.Add(Me.Label4)
        Me.detailsPanel.Controls.Add(Me.description_txt)
        Me.detailsPanel.Controls.Add(Me.Label5)
        Me.detailsPanel.Controls.Add(Me.categoryCombo)
        Me.detailsPanel.Controls.Add(Me.Label6)
        Me.detailsPanel.Controls.Add(Me.subCategoryCombo)
        Me.detailsPanel.Controls.Add(Me.Label7)
        Me.detailsPanel.Controls.Add(Me.brandCombo)
        Me.detailsPanel.Controls.Add(Me.Label8)
        Me.detailsPanel.Controls.Add(Me.storeCombo)
        Me.detailsPanel.Controls.Add(Me.Label9)
        Me.detailsPanel.Controls.Add(Me.itemTypeCombo)
        Me.detailsPanel.Controls.Add(Me.Label10)
        Me.detailsPanel.Controls.Add(Me.taxStatusCombo)
        Me.detailsPanel.Controls.Add(Me.Label11)
        Me.detailsPanel.Controls.Add(Me.min_stock_txt)
        Me.detailsPanel.Controls.Add(Me.Label12)
        Me.detailsPanel.Controls.Add(Me.max_stock_txt)
        Me.detailsPanel.Controls.Add(Me.Label13)
        Me.detailsPanel.Controls.Add(Me.hsn_txt)
        Me.detailsPanel.Controls.Add(Me.Label14)
        Me.detailsPanel.Controls.Add(Me.location_txt)
        Me.detailsPanel.Controls.Add(Me.statuscheckbox)
        Me.detailsPanel.Location = New System.Drawing.Point(5, 35)
        Me.detailsPanel.Name = "detailsPanel"
        Me.detailsPanel.Size = New System.Drawing.Size(1090, 118)
        Me.detailsPanel.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Code"
        '
        'code_txt
        '
        Me.code_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.code_txt.ReadOnly = True
        Me.code_txt.Location = New System.Drawing.Point(95, 6)
        Me.code_txt.Name = "code_txt"
        Me.code_txt.Size = New System.Drawing.Size(170, 20)
        Me.code_txt.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Name (En)"
        '
        'name_en_txt
        '
        Me.name_en_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.name_en_txt.Location = New System.Drawing.Point(95, 34)
        Me.name_en_txt.Name = "name_en_txt"
        Me.name_en_txt.Size = New System.Drawing.Size(170, 20)
        Me.name_en_txt.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Name (Ar)"
        '
        'name_ar_txt
        '
        Me.name_ar_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.name_ar_txt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.name_ar_txt.Location = New System.Drawing.Point(95, 62)
        Me.name_ar_txt.Name = "name_ar_txt"
        Me.name_ar_txt.Size = New System.Drawing.Size(170, 20)
        Me.name_ar_txt.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(5, 93)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Description"
        '
        'description_txt
        '
        Me.description_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.description_txt.Location = New System.Drawing.Point(95, 90)
        Me.description_txt.Name = "description_txt"
        Me.description_txt.Size = New System.Drawing.Size(170, 20)
        Me.description_txt.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(275, 9)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Category"
        '
        'categoryCombo
        '
        Me.categoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.categoryCombo.FormattingEnabled = True
        Me.categoryCombo.Location = New System.Drawing.Point(365, 6)
        Me.categoryCombo.Name = "categoryCombo"
        Me.categoryCombo.Size = New System.Drawing.Size(170, 21)
        Me.categoryCombo.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(275, 37)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "Sub Category"
        '
        'subCategoryCombo
        '
        Me.subCategoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.subCategoryCombo.FormattingEnabled = True
        Me.subCategoryCombo.Location = New System.Drawing.Point(365, 34)
        Me.subCategoryCombo.Name = "subCategoryCombo"
        Me.subCategoryCombo.Size = New System.Drawing.Size(170, 21)
        Me.subCategoryCombo.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(275, 65)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Brand"
        '
        'brandCombo
        '
        Me.brandCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.brandCombo.FormattingEnabled = True
        Me.brandCombo.Location = New System.Drawing.Point(365, 62)
        Me.brandCombo.Name = "brandCombo"
        Me.brandCombo.Size = New System.Drawing.Size(170, 21)
        Me.brandCombo.TabIndex = 15
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(275, 93)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(85, 13)
        Me.Label8.TabIndex = 16
        Me.Label8.Text = "Store"
        '
        'storeCombo
        '
        Me.storeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.storeCombo.FormattingEnabled = True
        Me.storeCombo.Location = New System.Drawing.Point(365, 90)
        Me.storeCombo.Name = "storeCombo"
        Me.storeCombo.Size = New System.Drawing.Size(170, 21)
        Me.storeCombo.TabIndex = 17
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(545, 9)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(85, 13)
        Me.Label9.TabIndex = 18
        Me.Label9.Text = "Item Type"
        '
        'itemTypeCombo
        '
        Me.itemTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.itemTypeCombo.FormattingEnabled = True
        Me.itemTypeCombo.Location = New System.Drawing.Point(635, 6)
        Me.itemTypeCombo.Name = "itemTypeCombo"
        Me.itemTypeCombo.Size = New System.Drawing.Size(170, 21)
        Me.itemTypeCombo.TabIndex = 19
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(545, 37)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(85, 13)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Tax Status"
        '
        'taxStatusCombo
        '
        Me.taxStatusCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.taxStatusCombo.FormattingEnabled = True
        Me.taxStatusCombo.Location = New System.Drawing.Point(635, 34)
        Me.taxStatusCombo.Name = "taxStatusCombo"
        Me.taxStatusCombo.Size = New System.Drawing.Size(170, 21)
        Me.taxStatusCombo.TabIndex = 21
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(545, 65)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(85, 13)
        Me.Label11.TabIndex = 22
        Me.Label11.Text = "Min Stock"
        '
        'min_stock_txt
        '
        Me.min_stock_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.min_stock_txt.Location = New System.Drawing.Point(635, 62)
        Me.min_stock_txt.Name = "min_stock_txt"
        Me.min_stock_txt.Size = New System.Drawing.Size(170, 20)
        Me.min_stock_txt.TabIndex = 23
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(545, 93)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(85, 13)
        Me.Label12.TabIndex = 24
        Me.Label12.Text = "Max Stock"
        '
        'max_stock_txt
        '
        Me.max_stock_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.max_stock_txt.Location = New System.Drawing.Point(635, 90)
        Me.max_stock_txt.Name = "max_stock_txt"
        Me.max_stock_txt.Size = New System.Drawing.Size(170, 20)
        Me.max_stock_txt.TabIndex = 25
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(815, 9)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(85, 13)
        Me.Label13.TabIndex = 26
        Me.Label13.Text = "HSN Code"
        '
        'hsn_txt
        '
        Me.hsn_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hsn_txt.Location = New System.Drawing.Point(905, 6)
        Me.hsn_txt.Name = "hsn_txt"
        Me.hsn_txt.Size = New System.Drawing.Size(170, 20)
        Me.hsn_txt.TabIndex = 27
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(815, 37)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(85, 13)
        Me.Label14.TabIndex = 28
        Me.Label14.Text = "Location"
        '
        'location_txt
        '
        Me.location_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.location_txt.MaxLength = 10
        Me.location_txt.Location = New System.Drawing.Point(905, 34)
        Me.location_txt.Name = "location_txt"
        Me.location_txt.Size = New System.Drawing.Size(170, 20)
        Me.location_txt.TabIndex = 29
        '
        'statuscheckbox
        '
        Me.statuscheckbox.AutoSize = True
        Me.statuscheckbox.Checked = True
        Me.statuscheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.statuscheckbox.Location = New System.Drawing.Point(905, 64)
        Me.statuscheckbox.Name = "statuscheckbox"
        Me.statuscheckbox.Size = New System.Drawing.Size(80, 17)
        Me.statuscheckbox.TabIndex = 30
        Me.statuscheckbox.Text = "Active"
        Me.statuscheckbox.UseVisualStyleBackColor = True
        '
        'unitsGrid
        '
        Me.unitsGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.unitsGrid.AllowUserToAddRows = True
        Me.unitsGrid.AllowUserToDeleteRows = True
        Me.unitsGrid.AllowUserToResizeRows = False
        Me.unitsGrid.BackgroundColor = System.Drawing.Color.White
        Me.unitsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.unitsGrid.MultiSelect = False
        Me.unitsGrid.RowHeadersVisible = False
        Me.unitsGrid.Location = New System.Drawing.Point(5, 158)
        Me.unitsGrid.Name = "unitsGrid"
        Me.unitsGrid.Size = New System.Drawing.Size(1090, 150)
        Me.unitsGrid.TabIndex = 31
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.savebtn)
        Me.Panel1.Controls.Add(Me.newbtn)
        Me.Panel1.Controls.Add(Me.exitbtn)
        Me.Panel1.Controls.Add(Me.searchLabel)
        Me.Panel1.Controls.Add(Me.searchTxt)
        Me.Panel1.Location = New System.Drawing.Point(5, 313)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1090, 44)
        Me.Panel1.TabIndex = 32
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.savebtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.savebtn.Location = New System.Drawing.Point(5, 5)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(110, 32)
        Me.savebtn.TabIndex = 33
        Me.savebtn.Text = "Save"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'newbtn
        '
        Me.newbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.newbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.newbtn.Location = New System.Drawing.Point(120, 5)
        Me.newbtn.Name = "newbtn"
        Me.newbtn.Size = New System.Drawing.Size(110, 32)
        Me.newbtn.TabIndex = 34
        Me.newbtn.Text = "New"
        Me.newbtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.exitbtn.Location = New System.Drawing.Point(235, 5)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(110, 32)
        Me.exitbtn.TabIndex = 35
        Me.exitbtn.Text = "Exit"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'searchLabel
        '
        Me.searchLabel.AutoSize = True
        Me.searchLabel.Location = New System.Drawing.Point(380, 14)
        Me.searchLabel.Name = "searchLabel"
        Me.searchLabel.Size = New System.Drawing.Size(41, 13)
        Me.searchLabel.TabIndex = 36
        Me.searchLabel.Text = "Search"
        '
        'searchTxt
        '
        Me.searchTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.searchTxt.Location = New System.Drawing.Point(430, 10)
        Me.searchTxt.Name = "searchTxt"
        Me.searchTxt.Size = New System.Drawing.Size(250, 20)
        Me.searchTxt.TabIndex = 37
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
        Me.records_Gridview.Location = New System.Drawing.Point(5, 362)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.Size = New System.Drawing.Size(1090, 293)
        Me.records_Gridview.TabIndex = 38
        '
        'Product_Master
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 660)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.detailsPanel)
        Me.Controls.Add(Me.unitsGrid)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.records_Gridview)
        Me.Name = "Product_Master"
        Me.Text = "Product Master"
        Me.detailsPanel.ResumeLayout(False)
        Me.detailsPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.unitsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As System.Windows.Forms.Label
    Friend WithEvents detailsPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents code_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents name_en_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents name_ar_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents description_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents categoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents subCategoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents brandCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents storeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents itemTypeCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents taxStatusCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents min_stock_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents max_stock_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents hsn_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents location_txt As System.Windows.Forms.TextBox
    Friend WithEvents statuscheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents unitsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents savebtn As System.Windows.Forms.Button
    Friend WithEvents newbtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents searchLabel As System.Windows.Forms.Label
    Friend WithEvents searchTxt As System.Windows.Forms.TextBox
    Friend WithEvents records_Gridview As System.Windows.Forms.DataGridView
End Class
