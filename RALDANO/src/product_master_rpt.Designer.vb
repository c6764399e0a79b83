<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class product_master_rpt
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
        Me.categoryCombo = New System.Windows.Forms.ComboBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.search_txt = New System.Windows.Forms.TextBox()
        Me.previewbtn = New System.Windows.Forms.Button()
        Me.printbtn = New System.Windows.Forms.Button()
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
        Me.Headerlabel.Size = New System.Drawing.Size(900, 30)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Product List"
        '
        'filterPanel
        '
        Me.filterPanel.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.filterPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.filterPanel.Controls.Add(Me.Label1)
        Me.filterPanel.Controls.Add(Me.categoryCombo)
        Me.filterPanel.Controls.Add(Me.Label2)
        Me.filterPanel.Controls.Add(Me.search_txt)
        Me.filterPanel.Controls.Add(Me.previewbtn)
        Me.filterPanel.Controls.Add(Me.printbtn)
        Me.filterPanel.Controls.Add(Me.exitbtn)
        Me.filterPanel.Location = New System.Drawing.Point(5, 35)
        Me.filterPanel.Name = "filterPanel"
        Me.filterPanel.Size = New System.Drawing.Size(890, 44)
        Me.filterPanel.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(5, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(49, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Category"
        '
        'categoryCombo
        '
        Me.categoryCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.categoryCombo.FormattingEnabled = True
        Me.categoryCombo.Location = New System.Drawing.Point(60, 10)
        Me.categoryCombo.Name = "categoryCombo"
        Me.categoryCombo.Size = New System.Drawing.Size(180, 21)
        Me.categoryCombo.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(250, 14)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(85, 13)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "Barcode / Name"
        '
        'search_txt
        '
        Me.search_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.search_txt.Location = New System.Drawing.Point(340, 10)
        Me.search_txt.Name = "search_txt"
        Me.search_txt.Size = New System.Drawing.Size(200, 20)
        Me.search_txt.TabIndex = 5
        '
        'previewbtn
        '
        Me.previewbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.previewbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.previewbtn.Location = New System.Drawing.Point(555, 6)
        Me.previewbtn.Name = "previewbtn"
        Me.previewbtn.Size = New System.Drawing.Size(100, 30)
        Me.previewbtn.TabIndex = 6
        Me.previewbtn.Text = "Preview"
        Me.previewbtn.UseVisualStyleBackColor = False
        '
        'printbtn
        '
        Me.printbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.printbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.printbtn.Location = New System.Drawing.Point(660, 6)
        Me.printbtn.Name = "printbtn"
        Me.printbtn.Size = New System.Drawing.Size(100, 30)
        Me.printbtn.TabIndex = 7
        Me.printbtn.Text = "Print"
        Me.printbtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.exitbtn.Location = New System.Drawing.Point(765, 6)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.Size = New System.Drawing.Size(100, 30)
        Me.exitbtn.TabIndex = 8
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
        Me.records_Gridview.Size = New System.Drawing.Size(890, 470)
        Me.records_Gridview.TabIndex = 9
        '
        'product_master_rpt
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(900, 560)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.filterPanel)
        Me.Controls.Add(Me.records_Gridview)
        Me.Name = "product_master_rpt"
        Me.Text = "Product List"
        Me.filterPanel.ResumeLayout(False)
        Me.filterPanel.PerformLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As System.Windows.Forms.Label
    Friend WithEvents filterPanel As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents categoryCombo As System.Windows.Forms.ComboBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents search_txt As System.Windows.Forms.TextBox
    Friend WithEvents previewbtn As System.Windows.Forms.Button
    Friend WithEvents printbtn As System.Windows.Forms.Button
    Friend WithEvents exitbtn As System.Windows.Forms.Button
    Friend WithEvents records_Gridview As System.Windows.Forms.DataGridView
End Class
