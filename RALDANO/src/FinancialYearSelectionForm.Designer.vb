<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FinancialYearSelectionForm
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
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.records_Gridview = New Guna.UI.WinForms.GunaDataGridView()
        Me.selectbtn = New Guna.UI.WinForms.GunaButton()
        Me.exitbtn = New Guna.UI.WinForms.GunaButton()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.White
        Me.records_Gridview.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle1
        Me.records_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.White
        Me.records_Gridview.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.records_Gridview.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.ColumnHeadersHeight = 40
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.Dock = System.Windows.Forms.DockStyle.Top
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.records_Gridview.EnableHeadersVisualStyles = False
        Me.records_Gridview.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.Location = New System.Drawing.Point(0, 0)
        Me.records_Gridview.MultiSelect = False
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.RowHeadersVisible = False
        Me.records_Gridview.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.records_Gridview.RowTemplate.Height = 30
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.records_Gridview.Size = New System.Drawing.Size(529, 210)
        Me.records_Gridview.TabIndex = 170
        Me.records_Gridview.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.records_Gridview.ThemeStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.records_Gridview.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.ThemeStyle.HeaderStyle.Height = 40
        Me.records_Gridview.ThemeStyle.ReadOnly = False
        Me.records_Gridview.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.records_Gridview.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.records_Gridview.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.records_Gridview.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.Black
        Me.records_Gridview.ThemeStyle.RowsStyle.Height = 30
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.records_Gridview.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'selectbtn
        '
        Me.selectbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.selectbtn.AnimationHoverSpeed = 0.07!
        Me.selectbtn.AnimationSpeed = 0.03!
        Me.selectbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.selectbtn.BorderColor = System.Drawing.Color.Black
        Me.selectbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.selectbtn.FocusedColor = System.Drawing.Color.Empty
        Me.selectbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.selectbtn.ForeColor = System.Drawing.Color.White
        Me.selectbtn.Image = Nothing
        Me.selectbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.selectbtn.Location = New System.Drawing.Point(256, 226)
        Me.selectbtn.Name = "selectbtn"
        Me.selectbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.selectbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.selectbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.selectbtn.OnHoverImage = Nothing
        Me.selectbtn.OnPressedColor = System.Drawing.Color.Black
        Me.selectbtn.Size = New System.Drawing.Size(82, 24)
        Me.selectbtn.TabIndex = 183
        Me.selectbtn.Text = "Select"
        Me.selectbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'exitbtn
        '
        Me.exitbtn.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.exitbtn.AnimationHoverSpeed = 0.07!
        Me.exitbtn.AnimationSpeed = 0.03!
        Me.exitbtn.BackColor = System.Drawing.Color.Transparent
        Me.exitbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitbtn.BorderColor = System.Drawing.Color.Black
        Me.exitbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exitbtn.FocusedColor = System.Drawing.Color.Empty
        Me.exitbtn.Font = New System.Drawing.Font("Segoe UI", 9.0!)
        Me.exitbtn.ForeColor = System.Drawing.Color.White
        Me.exitbtn.Image = Nothing
        Me.exitbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exitbtn.Location = New System.Drawing.Point(149, 226)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exitbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.exitbtn.OnHoverImage = Nothing
        Me.exitbtn.OnPressedColor = System.Drawing.Color.Black
        Me.exitbtn.Size = New System.Drawing.Size(82, 24)
        Me.exitbtn.TabIndex = 182
        Me.exitbtn.Text = "Exit"
        Me.exitbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'FinancialYearSelectionForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(529, 264)
        Me.Controls.Add(Me.selectbtn)
        Me.Controls.Add(Me.exitbtn)
        Me.Controls.Add(Me.records_Gridview)
        Me.Name = "FinancialYearSelectionForm"
        Me.Text = "FinancialYearSelectionForm"
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents records_Gridview As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents selectbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents exitbtn As Guna.UI.WinForms.GunaButton
End Class
