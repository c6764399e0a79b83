<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ClientMergeForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ClientMergeForm))
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.ledgerHeadLabel = New System.Windows.Forms.Label()
        Me.selectedRecordGrid = New System.Windows.Forms.DataGridView()
        Me.selectedId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.selectedLedgername = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.recordId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.recordLedgerName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.originLedgerIdTxt = New System.Windows.Forms.TextBox()
        Me.ledgerListLabel = New System.Windows.Forms.Label()
        Me.OriginalLedgerLabel = New System.Windows.Forms.Label()
        Me.selectedLedgerLabel = New System.Windows.Forms.Label()
        Me.customer_rad = New System.Windows.Forms.RadioButton()
        Me.supplierRad = New System.Windows.Forms.RadioButton()
        Me.expensesRad = New System.Windows.Forms.RadioButton()
        Me.originLedgerNameTxt = New System.Windows.Forms.TextBox()
        Me.Panel26 = New System.Windows.Forms.Panel()
        Me.clearBtn = New Guna.UI.WinForms.GunaButton()
        Me.exit_btn = New Guna.UI.WinForms.GunaButton()
        Me.merge_btn = New Guna.UI.WinForms.GunaButton()
        Me.ledgerNameFetchTxt = New System.Windows.Forms.TextBox()
        Me.fetchLedgerId = New System.Windows.Forms.TextBox()
        Me.orginDeselectBtn = New System.Windows.Forms.Button()
        Me.orginSelectBtn = New System.Windows.Forms.Button()
        Me.deselectbtn = New System.Windows.Forms.Button()
        Me.selectbtn = New System.Windows.Forms.Button()
        CType(Me.selectedRecordGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel26.SuspendLayout()
        Me.SuspendLayout()
        '
        'ledgerHeadLabel
        '
        Me.ledgerHeadLabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.ledgerHeadLabel, "ledgerHeadLabel")
        Me.ledgerHeadLabel.ForeColor = System.Drawing.Color.White
        Me.ledgerHeadLabel.Name = "ledgerHeadLabel"
        '
        'selectedRecordGrid
        '
        Me.selectedRecordGrid.AllowUserToAddRows = False
        Me.selectedRecordGrid.AllowUserToDeleteRows = False
        Me.selectedRecordGrid.AllowUserToResizeColumns = False
        Me.selectedRecordGrid.AllowUserToResizeRows = False
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle7.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle7.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle7.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle7.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle7.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle7.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.selectedRecordGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle7
        Me.selectedRecordGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.selectedRecordGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.selectedId, Me.selectedLedgername})
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle8.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle8.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.selectedRecordGrid.DefaultCellStyle = DataGridViewCellStyle8
        Me.selectedRecordGrid.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.selectedRecordGrid, "selectedRecordGrid")
        Me.selectedRecordGrid.MultiSelect = False
        Me.selectedRecordGrid.Name = "selectedRecordGrid"
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.selectedRecordGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.selectedRecordGrid.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'selectedId
        '
        resources.ApplyResources(Me.selectedId, "selectedId")
        Me.selectedId.Name = "selectedId"
        Me.selectedId.ReadOnly = True
        '
        'selectedLedgername
        '
        resources.ApplyResources(Me.selectedLedgername, "selectedLedgername")
        Me.selectedLedgername.Name = "selectedLedgername"
        Me.selectedLedgername.ReadOnly = True
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.records_Gridview.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.recordId, Me.recordLedgerName})
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 8.0!)
        DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.RowHeadersDefaultCellStyle = DataGridViewCellStyle4
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'recordId
        '
        resources.ApplyResources(Me.recordId, "recordId")
        Me.recordId.Name = "recordId"
        Me.recordId.ReadOnly = True
        '
        'recordLedgerName
        '
        resources.ApplyResources(Me.recordLedgerName, "recordLedgerName")
        Me.recordLedgerName.Name = "recordLedgerName"
        Me.recordLedgerName.ReadOnly = True
        '
        'originLedgerIdTxt
        '
        Me.originLedgerIdTxt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.originLedgerIdTxt, "originLedgerIdTxt")
        Me.originLedgerIdTxt.Name = "originLedgerIdTxt"
        Me.originLedgerIdTxt.ReadOnly = True
        '
        'ledgerListLabel
        '
        resources.ApplyResources(Me.ledgerListLabel, "ledgerListLabel")
        Me.ledgerListLabel.Name = "ledgerListLabel"
        '
        'OriginalLedgerLabel
        '
        resources.ApplyResources(Me.OriginalLedgerLabel, "OriginalLedgerLabel")
        Me.OriginalLedgerLabel.Name = "OriginalLedgerLabel"
        '
        'selectedLedgerLabel
        '
        resources.ApplyResources(Me.selectedLedgerLabel, "selectedLedgerLabel")
        Me.selectedLedgerLabel.Name = "selectedLedgerLabel"
        '
        'customer_rad
        '
        resources.ApplyResources(Me.customer_rad, "customer_rad")
        Me.customer_rad.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.customer_rad.Checked = True
        Me.customer_rad.ForeColor = System.Drawing.Color.AliceBlue
        Me.customer_rad.Name = "customer_rad"
        Me.customer_rad.TabStop = True
        Me.customer_rad.UseVisualStyleBackColor = False
        '
        'supplierRad
        '
        resources.ApplyResources(Me.supplierRad, "supplierRad")
        Me.supplierRad.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.supplierRad.ForeColor = System.Drawing.Color.AliceBlue
        Me.supplierRad.Name = "supplierRad"
        Me.supplierRad.UseVisualStyleBackColor = False
        '
        'expensesRad
        '
        resources.ApplyResources(Me.expensesRad, "expensesRad")
        Me.expensesRad.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.expensesRad.ForeColor = System.Drawing.Color.AliceBlue
        Me.expensesRad.Name = "expensesRad"
        Me.expensesRad.UseVisualStyleBackColor = False
        '
        'originLedgerNameTxt
        '
        Me.originLedgerNameTxt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.originLedgerNameTxt, "originLedgerNameTxt")
        Me.originLedgerNameTxt.Name = "originLedgerNameTxt"
        Me.originLedgerNameTxt.ReadOnly = True
        '
        'Panel26
        '
        Me.Panel26.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel26.Controls.Add(Me.clearBtn)
        Me.Panel26.Controls.Add(Me.exit_btn)
        Me.Panel26.Controls.Add(Me.merge_btn)
        resources.ApplyResources(Me.Panel26, "Panel26")
        Me.Panel26.Name = "Panel26"
        '
        'clearBtn
        '
        resources.ApplyResources(Me.clearBtn, "clearBtn")
        Me.clearBtn.AnimationHoverSpeed = 0.07!
        Me.clearBtn.AnimationSpeed = 0.03!
        Me.clearBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clearBtn.BorderColor = System.Drawing.Color.Black
        Me.clearBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.clearBtn.FocusedColor = System.Drawing.Color.Empty
        Me.clearBtn.ForeColor = System.Drawing.Color.White
        Me.clearBtn.Image = Nothing
        Me.clearBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.clearBtn.Name = "clearBtn"
        Me.clearBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.clearBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.clearBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.clearBtn.OnHoverImage = Nothing
        Me.clearBtn.OnPressedColor = System.Drawing.Color.Black
        Me.clearBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'exit_btn
        '
        resources.ApplyResources(Me.exit_btn, "exit_btn")
        Me.exit_btn.AnimationHoverSpeed = 0.07!
        Me.exit_btn.AnimationSpeed = 0.03!
        Me.exit_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit_btn.BorderColor = System.Drawing.Color.Black
        Me.exit_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exit_btn.FocusedColor = System.Drawing.Color.Empty
        Me.exit_btn.ForeColor = System.Drawing.Color.White
        Me.exit_btn.Image = Nothing
        Me.exit_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exit_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exit_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.exit_btn.OnHoverImage = Nothing
        Me.exit_btn.OnPressedColor = System.Drawing.Color.Black
        Me.exit_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'merge_btn
        '
        resources.ApplyResources(Me.merge_btn, "merge_btn")
        Me.merge_btn.AnimationHoverSpeed = 0.07!
        Me.merge_btn.AnimationSpeed = 0.03!
        Me.merge_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.merge_btn.BorderColor = System.Drawing.Color.Black
        Me.merge_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.merge_btn.FocusedColor = System.Drawing.Color.Empty
        Me.merge_btn.ForeColor = System.Drawing.Color.White
        Me.merge_btn.Image = Nothing
        Me.merge_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.merge_btn.Name = "merge_btn"
        Me.merge_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.merge_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.merge_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.merge_btn.OnHoverImage = Nothing
        Me.merge_btn.OnPressedColor = System.Drawing.Color.Black
        Me.merge_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ledgerNameFetchTxt
        '
        Me.ledgerNameFetchTxt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.ledgerNameFetchTxt, "ledgerNameFetchTxt")
        Me.ledgerNameFetchTxt.Name = "ledgerNameFetchTxt"
        '
        'fetchLedgerId
        '
        Me.fetchLedgerId.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.fetchLedgerId, "fetchLedgerId")
        Me.fetchLedgerId.Name = "fetchLedgerId"
        '
        'orginDeselectBtn
        '
        resources.ApplyResources(Me.orginDeselectBtn, "orginDeselectBtn")
        Me.orginDeselectBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.orginDeselectBtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.orginDeselectBtn.Image = My.Resources.Resources.left_arrow
        Me.orginDeselectBtn.Name = "orginDeselectBtn"
        Me.orginDeselectBtn.UseVisualStyleBackColor = False
        '
        'orginSelectBtn
        '
        resources.ApplyResources(Me.orginSelectBtn, "orginSelectBtn")
        Me.orginSelectBtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.orginSelectBtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.orginSelectBtn.Image = My.Resources.Resources.right_arrow
        Me.orginSelectBtn.Name = "orginSelectBtn"
        Me.orginSelectBtn.UseVisualStyleBackColor = False
        '
        'deselectbtn
        '
        resources.ApplyResources(Me.deselectbtn, "deselectbtn")
        Me.deselectbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.deselectbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.deselectbtn.Image = My.Resources.Resources.left_arrow
        Me.deselectbtn.Name = "deselectbtn"
        Me.deselectbtn.UseVisualStyleBackColor = False
        '
        'selectbtn
        '
        resources.ApplyResources(Me.selectbtn, "selectbtn")
        Me.selectbtn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.selectbtn.FlatAppearance.BorderColor = System.Drawing.Color.White
        Me.selectbtn.Image = My.Resources.Resources.right_arrow
        Me.selectbtn.Name = "selectbtn"
        Me.selectbtn.UseVisualStyleBackColor = False
        '
        'ClientMergeForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ledgerNameFetchTxt)
        Me.Controls.Add(Me.fetchLedgerId)
        Me.Controls.Add(Me.Panel26)
        Me.Controls.Add(Me.orginDeselectBtn)
        Me.Controls.Add(Me.orginSelectBtn)
        Me.Controls.Add(Me.originLedgerNameTxt)
        Me.Controls.Add(Me.expensesRad)
        Me.Controls.Add(Me.supplierRad)
        Me.Controls.Add(Me.customer_rad)
        Me.Controls.Add(Me.selectedLedgerLabel)
        Me.Controls.Add(Me.OriginalLedgerLabel)
        Me.Controls.Add(Me.ledgerListLabel)
        Me.Controls.Add(Me.originLedgerIdTxt)
        Me.Controls.Add(Me.deselectbtn)
        Me.Controls.Add(Me.selectbtn)
        Me.Controls.Add(Me.ledgerHeadLabel)
        Me.Controls.Add(Me.selectedRecordGrid)
        Me.Controls.Add(Me.records_Gridview)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "ClientMergeForm"
        CType(Me.selectedRecordGrid, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel26.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents deselectbtn As Button
    Friend WithEvents selectbtn As Button
    Friend WithEvents ledgerHeadLabel As Label
    Friend WithEvents selectedRecordGrid As DataGridView
    Friend WithEvents records_Gridview As DataGridView
    Friend WithEvents originLedgerIdTxt As TextBox
    Friend WithEvents ledgerListLabel As Label
    Friend WithEvents OriginalLedgerLabel As Label
    Friend WithEvents selectedLedgerLabel As Label
    Friend WithEvents customer_rad As RadioButton
    Friend WithEvents supplierRad As RadioButton
    Friend WithEvents expensesRad As RadioButton
    Friend WithEvents selectedId As DataGridViewTextBoxColumn
    Friend WithEvents selectedLedgername As DataGridViewTextBoxColumn
    Friend WithEvents originLedgerNameTxt As TextBox
    Friend WithEvents orginDeselectBtn As Button
    Friend WithEvents orginSelectBtn As Button
    Friend WithEvents recordId As DataGridViewTextBoxColumn
    Friend WithEvents recordLedgerName As DataGridViewTextBoxColumn
    Friend WithEvents Panel26 As Panel
    Friend WithEvents clearBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents exit_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents merge_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents ledgerNameFetchTxt As TextBox
    Friend WithEvents fetchLedgerId As TextBox
End Class
