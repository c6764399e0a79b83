<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class BalanceSheet_report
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(BalanceSheet_report))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.exitBtn = New Guna.UI.WinForms.GunaButton()
        Me.Peview_btn = New Guna.UI.WinForms.GunaButton()
        Me.todateLabel = New System.Windows.Forms.Label()
        Me.FromdateLabel = New System.Windows.Forms.Label()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.Filter_header = New System.Windows.Forms.Label()
        Me.PrintBtn = New Guna.UI.WinForms.GunaButton()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'PrintPreviewDialog1
        '
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'exitBtn
        '
        resources.ApplyResources(Me.exitBtn, "exitBtn")
        Me.exitBtn.AnimationHoverSpeed = 0.07!
        Me.exitBtn.AnimationSpeed = 0.03!
        Me.exitBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitBtn.BorderColor = System.Drawing.Color.Black
        Me.exitBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exitBtn.FocusedColor = System.Drawing.Color.Empty
        Me.exitBtn.ForeColor = System.Drawing.Color.White
        Me.exitBtn.Image = Nothing
        Me.exitBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exitBtn.Name = "exitBtn"
        Me.exitBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exitBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.exitBtn.OnHoverImage = Nothing
        Me.exitBtn.OnPressedColor = System.Drawing.Color.Black
        Me.exitBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Peview_btn
        '
        resources.ApplyResources(Me.Peview_btn, "Peview_btn")
        Me.Peview_btn.AnimationHoverSpeed = 0.07!
        Me.Peview_btn.AnimationSpeed = 0.03!
        Me.Peview_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Peview_btn.BorderColor = System.Drawing.Color.Black
        Me.Peview_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Peview_btn.FocusedColor = System.Drawing.Color.Empty
        Me.Peview_btn.ForeColor = System.Drawing.Color.White
        Me.Peview_btn.Image = Nothing
        Me.Peview_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.Peview_btn.Name = "Peview_btn"
        Me.Peview_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Peview_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.Peview_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.Peview_btn.OnHoverImage = Nothing
        Me.Peview_btn.OnPressedColor = System.Drawing.Color.Black
        Me.Peview_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'todateLabel
        '
        resources.ApplyResources(Me.todateLabel, "todateLabel")
        Me.todateLabel.ForeColor = System.Drawing.Color.Black
        Me.todateLabel.Name = "todateLabel"
        '
        'FromdateLabel
        '
        resources.ApplyResources(Me.FromdateLabel, "FromdateLabel")
        Me.FromdateLabel.ForeColor = System.Drawing.Color.Black
        Me.FromdateLabel.Name = "FromdateLabel"
        '
        'fromdate
        '
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.fromdate.Name = "fromdate"
        '
        'todate
        '
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.todate.Name = "todate"
        '
        'Filter_header
        '
        resources.ApplyResources(Me.Filter_header, "Filter_header")
        Me.Filter_header.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Filter_header.ForeColor = System.Drawing.Color.White
        Me.Filter_header.Name = "Filter_header"
        '
        'PrintBtn
        '
        resources.ApplyResources(Me.PrintBtn, "PrintBtn")
        Me.PrintBtn.AnimationHoverSpeed = 0.07!
        Me.PrintBtn.AnimationSpeed = 0.03!
        Me.PrintBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PrintBtn.BorderColor = System.Drawing.Color.Black
        Me.PrintBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.PrintBtn.FocusedColor = System.Drawing.Color.Empty
        Me.PrintBtn.ForeColor = System.Drawing.Color.White
        Me.PrintBtn.Image = Nothing
        Me.PrintBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.PrintBtn.Name = "PrintBtn"
        Me.PrintBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.PrintBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.PrintBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.PrintBtn.OnHoverImage = Nothing
        Me.PrintBtn.OnPressedColor = System.Drawing.Color.Black
        Me.PrintBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'records_Gridview
        '
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.BackgroundColor = System.Drawing.Color.Honeydew
        Me.records_Gridview.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.[Single]
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.ActiveCaption
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Red
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.SystemColors.Window
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.SystemColors.ControlText
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.records_Gridview.DefaultCellStyle = DataGridViewCellStyle2
        Me.records_Gridview.GridColor = System.Drawing.Color.LightGray
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.ReadOnly = True
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.records_Gridview.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'BalanceSheet_report
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.PrintBtn)
        Me.Controls.Add(Me.exitBtn)
        Me.Controls.Add(Me.Peview_btn)
        Me.Controls.Add(Me.todateLabel)
        Me.Controls.Add(Me.FromdateLabel)
        Me.Controls.Add(Me.fromdate)
        Me.Controls.Add(Me.todate)
        Me.Controls.Add(Me.Filter_header)
        Me.Name = "BalanceSheet_report"
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PrintPreviewDialog1 As PrintPreviewDialog
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents exitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Peview_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents todateLabel As Label
    Friend WithEvents FromdateLabel As Label
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents Filter_header As Label
    Friend WithEvents PrintBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents records_Gridview As DataGridView
End Class
