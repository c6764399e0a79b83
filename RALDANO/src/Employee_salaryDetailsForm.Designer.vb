<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Employee_salaryDetailsForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Employee_salaryDetailsForm))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.gridContainerPanel = New System.Windows.Forms.Panel()
        Me.gridCardPanel = New System.Windows.Forms.Panel()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Period_comb = New System.Windows.Forms.ComboBox()
        Me.search_lbl = New System.Windows.Forms.Label()
        Me.searchPanel = New System.Windows.Forms.Panel()
        Me.search_txt = New System.Windows.Forms.TextBox()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.department_combo = New System.Windows.Forms.ComboBox()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.exitbtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.tlpSummary = New System.Windows.Forms.TableLayoutPanel()
        Me.cardTotalPanel = New System.Windows.Forms.Panel()
        Me.lblTotalValue = New System.Windows.Forms.Label()
        Me.lblTotalTitle = New System.Windows.Forms.Label()
        Me.cardActivePanel = New System.Windows.Forms.Panel()
        Me.TotalBasicValue = New System.Windows.Forms.Label()
        Me.TotalBasicValueTitle = New System.Windows.Forms.Label()
        Me.cardInactivePanel = New System.Windows.Forms.Panel()
        Me.lblInactiveValue = New System.Windows.Forms.Label()
        Me.TotalAllowancesTitle = New System.Windows.Forms.Label()
        Me.cardBudgetPanel = New System.Windows.Forms.Panel()
        Me.TotalGrossPayrollValue = New System.Windows.Forms.Label()
        Me.TotalGrossPayrollTitle = New System.Windows.Forms.Label()
        Me.gridContainerPanel.SuspendLayout()
        Me.gridCardPanel.SuspendLayout()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.searchPanel.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.tlpSummary.SuspendLayout()
        Me.cardTotalPanel.SuspendLayout()
        Me.cardActivePanel.SuspendLayout()
        Me.cardInactivePanel.SuspendLayout()
        Me.cardBudgetPanel.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label8
        '
        Me.Label8.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label8, "Label8")
        Me.Label8.Name = "Label8"
        '
        'gridContainerPanel
        '
        Me.gridContainerPanel.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.gridContainerPanel.Controls.Add(Me.gridCardPanel)
        resources.ApplyResources(Me.gridContainerPanel, "gridContainerPanel")
        Me.gridContainerPanel.Name = "gridContainerPanel"
        '
        'gridCardPanel
        '
        Me.gridCardPanel.BackColor = System.Drawing.Color.White
        Me.gridCardPanel.Controls.Add(Me.records_Gridview)
        resources.ApplyResources(Me.gridCardPanel, "gridCardPanel")
        Me.gridCardPanel.Name = "gridCardPanel"
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(59, Byte), Integer))
        DataGridViewCellStyle8.Font = New System.Drawing.Font("Segoe UI", 9.5!, System.Drawing.FontStyle.Bold)
        DataGridViewCellStyle8.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(59, Byte), Integer))
        DataGridViewCellStyle8.SelectionForeColor = System.Drawing.Color.White
        DataGridViewCellStyle8.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(30, Byte), Integer), CType(CType(41, Byte), Integer), CType(CType(59, Byte), Integer))
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(242, Byte), Integer), CType(CType(254, Byte), Integer))
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(42, Byte), Integer))
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle9
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(226, Byte), Integer), CType(CType(232, Byte), Integer), CType(CType(240, Byte), Integer))
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.records_Gridview.RowTemplate.Height = 46
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'TableLayoutPanel1
        '
        Me.TableLayoutPanel1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.Label2, 2, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Label1, 1, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel2, 1, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.search_lbl, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.searchPanel, 0, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel1, 2, 1)
        Me.TableLayoutPanel1.Controls.Add(Me.Panel4, 3, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.Label1.Name = "Label1"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.White
        Me.Panel2.Controls.Add(Me.Period_comb)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Period_comb
        '
        resources.ApplyResources(Me.Period_comb, "Period_comb")
        Me.Period_comb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.Period_comb.FormattingEnabled = True
        Me.Period_comb.Name = "Period_comb"
        '
        'search_lbl
        '
        resources.ApplyResources(Me.search_lbl, "search_lbl")
        Me.search_lbl.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.search_lbl.Name = "search_lbl"
        '
        'searchPanel
        '
        Me.searchPanel.BackColor = System.Drawing.Color.White
        Me.searchPanel.Controls.Add(Me.search_txt)
        resources.ApplyResources(Me.searchPanel, "searchPanel")
        Me.searchPanel.Name = "searchPanel"
        '
        'search_txt
        '
        Me.search_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.search_txt, "search_txt")
        Me.search_txt.Name = "search_txt"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.Controls.Add(Me.department_combo)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'department_combo
        '
        resources.ApplyResources(Me.department_combo, "department_combo")
        Me.department_combo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.department_combo.FormattingEnabled = True
        Me.department_combo.Name = "department_combo"
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.White
        Me.Panel4.Controls.Add(Me.exitbtn)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'exitbtn
        '
        Me.exitbtn.Animated = True
        Me.exitbtn.AnimationHoverSpeed = 0.07!
        Me.exitbtn.AnimationSpeed = 0.03!
        Me.exitbtn.BackColor = System.Drawing.Color.Transparent
        Me.exitbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(239, Byte), Integer), CType(CType(68, Byte), Integer), CType(CType(68, Byte), Integer))
        Me.exitbtn.BorderColor = System.Drawing.Color.Transparent
        Me.exitbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exitbtn.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.ForeColor = System.Drawing.Color.White
        Me.exitbtn.Image = Nothing
        Me.exitbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(220, Byte), Integer), CType(CType(38, Byte), Integer), CType(CType(38, Byte), Integer))
        Me.exitbtn.OnHoverBorderColor = System.Drawing.Color.Transparent
        Me.exitbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.exitbtn.OnHoverImage = Nothing
        Me.exitbtn.OnPressedColor = System.Drawing.Color.Black
        Me.exitbtn.Radius = 5
        Me.exitbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer), CType(CType(245, Byte), Integer))
        Me.Panel3.Controls.Add(Me.tlpSummary)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'tlpSummary
        '
        Me.tlpSummary.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.tlpSummary, "tlpSummary")
        Me.tlpSummary.Controls.Add(Me.cardTotalPanel, 0, 0)
        Me.tlpSummary.Controls.Add(Me.cardActivePanel, 1, 0)
        Me.tlpSummary.Controls.Add(Me.cardInactivePanel, 2, 0)
        Me.tlpSummary.Controls.Add(Me.cardBudgetPanel, 3, 0)
        Me.tlpSummary.Name = "tlpSummary"
        '
        'cardTotalPanel
        '
        Me.cardTotalPanel.BackColor = System.Drawing.Color.Transparent
        Me.cardTotalPanel.Controls.Add(Me.lblTotalValue)
        Me.cardTotalPanel.Controls.Add(Me.lblTotalTitle)
        resources.ApplyResources(Me.cardTotalPanel, "cardTotalPanel")
        Me.cardTotalPanel.Name = "cardTotalPanel"
        '
        'lblTotalValue
        '
        Me.lblTotalValue.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblTotalValue, "lblTotalValue")
        Me.lblTotalValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(15, Byte), Integer), CType(CType(23, Byte), Integer), CType(CType(42, Byte), Integer))
        Me.lblTotalValue.Name = "lblTotalValue"
        '
        'lblTotalTitle
        '
        Me.lblTotalTitle.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblTotalTitle, "lblTotalTitle")
        Me.lblTotalTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.lblTotalTitle.Name = "lblTotalTitle"
        '
        'cardActivePanel
        '
        Me.cardActivePanel.BackColor = System.Drawing.Color.Transparent
        Me.cardActivePanel.Controls.Add(Me.TotalBasicValue)
        Me.cardActivePanel.Controls.Add(Me.TotalBasicValueTitle)
        resources.ApplyResources(Me.cardActivePanel, "cardActivePanel")
        Me.cardActivePanel.Name = "cardActivePanel"
        '
        'TotalBasicValue
        '
        Me.TotalBasicValue.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TotalBasicValue, "TotalBasicValue")
        Me.TotalBasicValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(34, Byte), Integer), CType(CType(197, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.TotalBasicValue.Name = "TotalBasicValue"
        '
        'TotalBasicValueTitle
        '
        Me.TotalBasicValueTitle.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TotalBasicValueTitle, "TotalBasicValueTitle")
        Me.TotalBasicValueTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.TotalBasicValueTitle.Name = "TotalBasicValueTitle"
        '
        'cardInactivePanel
        '
        Me.cardInactivePanel.BackColor = System.Drawing.Color.Transparent
        Me.cardInactivePanel.Controls.Add(Me.lblInactiveValue)
        Me.cardInactivePanel.Controls.Add(Me.TotalAllowancesTitle)
        resources.ApplyResources(Me.cardInactivePanel, "cardInactivePanel")
        Me.cardInactivePanel.Name = "cardInactivePanel"
        '
        'lblInactiveValue
        '
        Me.lblInactiveValue.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.lblInactiveValue, "lblInactiveValue")
        Me.lblInactiveValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(245, Byte), Integer), CType(CType(158, Byte), Integer), CType(CType(11, Byte), Integer))
        Me.lblInactiveValue.Name = "lblInactiveValue"
        '
        'TotalAllowancesTitle
        '
        Me.TotalAllowancesTitle.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TotalAllowancesTitle, "TotalAllowancesTitle")
        Me.TotalAllowancesTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.TotalAllowancesTitle.Name = "TotalAllowancesTitle"
        '
        'cardBudgetPanel
        '
        Me.cardBudgetPanel.BackColor = System.Drawing.Color.Transparent
        Me.cardBudgetPanel.Controls.Add(Me.TotalGrossPayrollValue)
        Me.cardBudgetPanel.Controls.Add(Me.TotalGrossPayrollTitle)
        resources.ApplyResources(Me.cardBudgetPanel, "cardBudgetPanel")
        Me.cardBudgetPanel.Name = "cardBudgetPanel"
        '
        'TotalGrossPayrollValue
        '
        Me.TotalGrossPayrollValue.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TotalGrossPayrollValue, "TotalGrossPayrollValue")
        Me.TotalGrossPayrollValue.ForeColor = System.Drawing.Color.FromArgb(CType(CType(124, Byte), Integer), CType(CType(58, Byte), Integer), CType(CType(237, Byte), Integer))
        Me.TotalGrossPayrollValue.Name = "TotalGrossPayrollValue"
        '
        'TotalGrossPayrollTitle
        '
        Me.TotalGrossPayrollTitle.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.TotalGrossPayrollTitle, "TotalGrossPayrollTitle")
        Me.TotalGrossPayrollTitle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(51, Byte), Integer), CType(CType(65, Byte), Integer), CType(CType(85, Byte), Integer))
        Me.TotalGrossPayrollTitle.Name = "TotalGrossPayrollTitle"
        '
        'Employee_salaryDetailsForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.gridContainerPanel)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.TableLayoutPanel1)
        Me.Controls.Add(Me.Label8)
        Me.Name = "Employee_salaryDetailsForm"
        Me.gridContainerPanel.ResumeLayout(False)
        Me.gridCardPanel.ResumeLayout(False)
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.searchPanel.ResumeLayout(False)
        Me.searchPanel.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.tlpSummary.ResumeLayout(False)
        Me.cardTotalPanel.ResumeLayout(False)
        Me.cardActivePanel.ResumeLayout(False)
        Me.cardInactivePanel.ResumeLayout(False)
        Me.cardBudgetPanel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Label8 As Label
    Friend WithEvents gridContainerPanel As Panel
    Friend WithEvents gridCardPanel As Panel
    Friend WithEvents records_Gridview As DataGridView
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents search_lbl As Label
    Friend WithEvents searchPanel As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel4 As Panel
    Friend WithEvents exitbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Period_comb As ComboBox
    Friend WithEvents search_txt As TextBox
    Friend WithEvents department_combo As ComboBox
    Friend WithEvents Panel3 As Panel
    Friend WithEvents tlpSummary As TableLayoutPanel
    Friend WithEvents cardTotalPanel As Panel
    Friend WithEvents lblTotalValue As Label
    Friend WithEvents lblTotalTitle As Label
    Friend WithEvents cardActivePanel As Panel
    Friend WithEvents TotalBasicValue As Label
    Friend WithEvents TotalBasicValueTitle As Label
    Friend WithEvents cardInactivePanel As Panel
    Friend WithEvents lblInactiveValue As Label
    Friend WithEvents TotalAllowancesTitle As Label
    Friend WithEvents cardBudgetPanel As Panel
    Friend WithEvents TotalGrossPayrollValue As Label
    Friend WithEvents TotalGrossPayrollTitle As Label
End Class
