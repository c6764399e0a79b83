<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class ItemMaster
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
        Me.item_name_en_txt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.item_name_ar_txt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.description_txt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.groupCombo = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.modifierCombo = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.hsn_txt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.button_position_txt = New System.Windows.Forms.TextBox()
        Me.statuscheckbox = New System.Windows.Forms.CheckBox()
        Me.variantPopupCheckbox = New System.Windows.Forms.CheckBox()
        Me.variationsGrid = New System.Windows.Forms.DataGridView()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.newbtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.searchLabel = New System.Windows.Forms.Label()
        Me.searchTxt = New System.Windows.Forms.TextBox()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.detailsPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.variationsGrid, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.Headerlabel.Text = "Item Master"
        '
        'detailsPanel
        '
        Me.detailsPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.detailsPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.detailsPanel.Controls.Add(Me.Label1)
        Me.detailsPanel.Controls.Add(Me.item_name_en_txt)
        Me.detailsPanel.Controls.Add(Me.Label2)
        Me.detailsPanel.Controls.Add(Me.item_name_ar_txt)
        Me.detailsPanel.Controls.Add(Me.Label3)
        Me.detailsPanel.Controls.Add(Me.description_txt)
        Me.detailsPanel.Controls.Add(Me.Label4)
        Me.detailsPanel.Controls.Add(Me.groupCombo)
        Me.detailsPanel.Controls.Add(Me.Label5)
        Me.detailsPanel.Controls.Add(Me.modifierCombo)
        Me.detailsPanel.Controls.Add(Me.Label6)
        Me.detailsPanel.Controls.Add(Me.hsn_txt)
        Me.detailsPanel.Controls.Add(Me.Label7)
        Me.detailsPanel.Controls.Add(Me.button_position_txt)
        Me.detailsPanel.Controls.Add(Me.statuscheckbox)
        Me.detailsPanel.Controls.Add(Me.variantPopupCheckbox)
        Me.detailsPanel.Location = New System.Drawing.Point(5, 35)
        Me.detailsPanel.Name = "detailsPanel"
        Me.detailsPanel.Size = New System.Drawing.Size(1090, 90)
        Me.detailsPanel.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 9)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(85, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Name (En)"
        '
        'item_name_en_txt
        '
        Me.item_name_en_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.item_name_en_txt.Location = New System.Drawing.Point(95, 6)
        Me.item_name_en_txt.Name = "item_name_en_txt"
        Me.item_name_en_txt.Size = New System.Drawing.Size(170, 20)
        Me.item_name_en_txt.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(5, 37)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Name (Ar)"
        '
        'item_name_ar_txt
        '
        Me.item_name_ar_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.item_name_ar_txt.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.item_name_ar_txt.Location = New System.Drawing.Point(95, 34)
        Me.item_name_ar_txt.Name = "item_name_ar_txt"
        Me.item_name_ar_txt.Size = New System.Drawing.Size(170, 20)
        Me.item_name_ar_txt.TabIndex = 5
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(5, 65)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(85, 13)
        Me.Label3.TabIndex = 6
        Me.Label3.Text = "Description"
        '
        'description_txt
        '
        Me.description_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.description_txt.Location = New System.Drawing.Point(95, 62)
        Me.description_txt.Name = "description_txt"
        Me.description_txt.Size = New System.Drawing.Size(170, 20)
        Me.description_txt.TabIndex = 7
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(275, 9)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(85, 13)
        Me.Label4.TabIndex = 8
        Me.Label4.Text = "Item Group"
        '
        'groupCombo
        '
        Me.groupCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.groupCombo.FormattingEnabled = True
        Me.groupCombo.Location = New System.Drawing.Point(365, 6)
        Me.groupCombo.Name = "groupCombo"
        Me.groupCombo.Size = New System.Drawing.Size(170, 21)
        Me.groupCombo.TabIndex = 9
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(275, 37)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 10
        Me.Label5.Text = "Modifiers"
        '
        'modifierCombo
        '
        Me.modifierCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.modifierCombo.FormattingEnabled = True
        Me.modifierCombo.Location = New System.Drawing.Point(365, 34)
        Me.modifierCombo.Name = "modifierCombo"
        Me.modifierCombo.Size = New System.Drawing.Size(170, 21)
        Me.modifierCombo.TabIndex = 11
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(275, 65)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(85, 13)
        Me.Label6.TabIndex = 12
        Me.Label6.Text = "HSN Code"
        '
        'hsn_txt
        '
        Me.hsn_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.hsn_txt.Location = New System.Drawing.Point(365, 62)
        Me.hsn_txt.Name = "hsn_txt"
        Me.hsn_txt.Size = New System.Drawing.Size(170, 20)
        Me.hsn_txt.TabIndex = 13
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(545, 9)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(85, 13)
        Me.Label7.TabIndex = 14
        Me.Label7.Text = "Button Pos."
        '
        'button_position_txt
        '
        Me.button_position_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.button_position_txt.Location = New System.Drawing.Point(635, 6)
        Me.button_position_txt.Name = "button_position_txt"
        Me.button_position_txt.Size = New System.Drawing.Size(170, 20)
        Me.button_position_txt.TabIndex = 15
        '
        'statuscheckbox
        '
        Me.statuscheckbox.AutoSize = True
        Me.statuscheckbox.Checked = True
        Me.statuscheckbox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.statuscheckbox.Location = New System.Drawing.Point(635, 36)
        Me.statuscheckbox.Name = "statuscheckbox"
        Me.statuscheckbox.Size = New System.Drawing.Size(80, 17)
        Me.statuscheckbox.TabIndex = 16
        Me.statuscheckbox.Text = "Active"
        Me.statuscheckbox.UseVisualStyleBackColor = True
        '
        'variantPopupCheckbox
        '
        Me.variantPopupCheckbox.AutoSize = True
        Me.variantPopupCheckbox.Location = New System.Drawing.Point(635, 64)
        Me.variantPopupCheckbox.Name = "variantPopupCheckbox"
        Me.variantPopupCheckbox.Size = New System.Drawing.Size(130, 17)
        Me.variantPopupCheckbox.TabIndex = 17
        Me.variantPopupCheckbox.Text = "Variations in popup"
        Me.variantPopupCheckbox.UseVisualStyleBackColor = True
        '
        'variationsGrid
        '
        Me.variationsGrid.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.variationsGrid.AllowUserToAddRows = True
        Me.variationsGrid.AllowUserToDeleteRows = True
        Me.variationsGrid.AllowUserToResizeRows = False
        Me.variationsGrid.BackgroundColor = System.Drawing.Color.White
        Me.variationsGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.variationsGrid.MultiSelect = False
        Me.variationsGrid.RowHeadersVisible = False
        Me.variationsGrid.Location = New System.Drawing.Point(5, 130)
        Me.variationsGrid.Name = "variationsGrid"
        Me.variationsGrid.Size = New System.Drawing.Size(1090, 160)
        Me.variationsGrid.TabIndex = 18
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
        Me.Panel1.Location = New System.Drawing.Point(5, 295)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(1090, 44)
        Me.Panel1.TabIndex = 19
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.savebtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.savebtn.Location = New System.Drawing.Point(5, 5)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(110, 32)
        Me.savebtn.TabIndex = 20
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
        Me.newbtn.TabIndex = 21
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
        Me.exitbtn.TabIndex = 22
        Me.exitbtn.Text = "Exit"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'searchLabel
        '
        Me.searchLabel.AutoSize = True
        Me.searchLabel.Location = New System.Drawing.Point(380, 14)
        Me.searchLabel.Name = "searchLabel"
        Me.searchLabel.Size = New System.Drawing.Size(41, 13)
        Me.searchLabel.TabIndex = 23
        Me.searchLabel.Text = "Search"
        '
        'searchTxt
        '
        Me.searchTxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.searchTxt.Location = New System.Drawing.Point(430, 10)
        Me.searchTxt.Name = "searchTxt"
        Me.searchTxt.Size = New System.Drawing.Size(250, 20)
        Me.searchTxt.TabIndex = 24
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
        Me.records_Gridview.Location = New System.Drawing.Point(5, 344)
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.Size = New System.Drawing.Size(1090, 291)
        Me.records_Gridview.TabIndex = 25
        '
        'ItemMaster
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1100, 640)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.detailsPanel)
        Me.Controls.Add(Me.variationsGrid)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.records_Gridview)
        Me.Name = "ItemMaster"
        Me.Text = "Item Master"
        Me.detailsPanel.ResumeLayout(False)
        Me.detailsPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.variationsGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As System.Windows.Forms.Label
    Friend WithEvents detailsPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents item_name_en_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents item_name_ar_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents description_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents groupCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents modifierCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents hsn_txt As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents button_position_txt As System.Windows.Forms.TextBox
    Friend WithEvents statuscheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents variantPopupCheckbox As System.Windows.Forms.CheckBox
    Friend WithEvents variationsGrid As System.Windows.Forms.DataGridView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents savebtn As System.Windows.Forms.Button
    Friend WithEvents newbtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents searchLabel As System.Windows.Forms.Label
    Friend WithEvents searchTxt As System.Windows.Forms.TextBox
    Friend WithEvents records_Gridview As System.Windows.Forms.DataGridView
End Class
