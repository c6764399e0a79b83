<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ReturnForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ReturnForm))
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Panel3 = New Guna.UI.WinForms.GunaLinePanel()
        Me.ret_status = New System.Windows.Forms.Label()
        Me.add_all_btn = New Guna.UI.WinForms.GunaButton()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.Label28 = New System.Windows.Forms.Label()
        Me.Label27 = New System.Windows.Forms.Label()
        Me.Label25 = New System.Windows.Forms.Label()
        Me.grid_net_tot_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.grid_vat_tot_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.grid_disc_tot_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.grid_gross_tot_txt = New Guna.UI.WinForms.GunaTextBox()
        Me.OK = New Guna.UI.WinForms.GunaButton()
        Me.DataGridView2 = New Guna.UI.WinForms.GunaDataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column3 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column4 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column5 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column6 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column7 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column8 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column9 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column10 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column11 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column12 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column13 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.returnedqty = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column15 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.itemId = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.sgst_rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.igst_rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.cess_rate = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.clientidTxt = New System.Windows.Forms.TextBox()
        Me.client_name_txt = New System.Windows.Forms.TextBox()
        Me.Panel3.SuspendLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Panel3
        '
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.BackColor = System.Drawing.Color.White
        Me.Panel3.Controls.Add(Me.ret_status)
        Me.Panel3.Controls.Add(Me.add_all_btn)
        Me.Panel3.Controls.Add(Me.Label30)
        Me.Panel3.Controls.Add(Me.Label28)
        Me.Panel3.Controls.Add(Me.Label27)
        Me.Panel3.Controls.Add(Me.Label25)
        Me.Panel3.Controls.Add(Me.grid_net_tot_txt)
        Me.Panel3.Controls.Add(Me.grid_vat_tot_txt)
        Me.Panel3.Controls.Add(Me.grid_disc_tot_txt)
        Me.Panel3.Controls.Add(Me.grid_gross_tot_txt)
        Me.Panel3.Controls.Add(Me.OK)
        Me.Panel3.Controls.Add(Me.DataGridView2)
        Me.Panel3.LineBottom = 2
        Me.Panel3.LineColor = System.Drawing.Color.IndianRed
        Me.Panel3.LineLeft = 2
        Me.Panel3.LineRight = 2
        Me.Panel3.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.Panel3.LineTop = 2
        Me.Panel3.Name = "Panel3"
        '
        'ret_status
        '
        resources.ApplyResources(Me.ret_status, "ret_status")
        Me.ret_status.ForeColor = System.Drawing.Color.Red
        Me.ret_status.Name = "ret_status"
        '
        'add_all_btn
        '
        resources.ApplyResources(Me.add_all_btn, "add_all_btn")
        Me.add_all_btn.AnimationHoverSpeed = 0.07!
        Me.add_all_btn.AnimationSpeed = 0.03!
        Me.add_all_btn.BackColor = System.Drawing.Color.Transparent
        Me.add_all_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.add_all_btn.BorderColor = System.Drawing.Color.Black
        Me.add_all_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.add_all_btn.FocusedColor = System.Drawing.Color.Empty
        Me.add_all_btn.ForeColor = System.Drawing.Color.White
        Me.add_all_btn.Image = Nothing
        Me.add_all_btn.ImageSize = New System.Drawing.Size(20, 20)
        Me.add_all_btn.Name = "add_all_btn"
        Me.add_all_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.add_all_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.add_all_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.add_all_btn.OnHoverImage = Nothing
        Me.add_all_btn.OnPressedColor = System.Drawing.Color.Black
        Me.add_all_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.Name = "Label30"
        '
        'Label28
        '
        resources.ApplyResources(Me.Label28, "Label28")
        Me.Label28.Name = "Label28"
        '
        'Label27
        '
        resources.ApplyResources(Me.Label27, "Label27")
        Me.Label27.Name = "Label27"
        '
        'Label25
        '
        resources.ApplyResources(Me.Label25, "Label25")
        Me.Label25.Name = "Label25"
        '
        'grid_net_tot_txt
        '
        resources.ApplyResources(Me.grid_net_tot_txt, "grid_net_tot_txt")
        Me.grid_net_tot_txt.BackColor = System.Drawing.Color.Transparent
        Me.grid_net_tot_txt.BaseColor = System.Drawing.Color.White
        Me.grid_net_tot_txt.BorderColor = System.Drawing.Color.Silver
        Me.grid_net_tot_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.grid_net_tot_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.grid_net_tot_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grid_net_tot_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.grid_net_tot_txt.Name = "grid_net_tot_txt"
        Me.grid_net_tot_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.grid_net_tot_txt.ReadOnly = True
        Me.grid_net_tot_txt.SelectedText = ""
        '
        'grid_vat_tot_txt
        '
        resources.ApplyResources(Me.grid_vat_tot_txt, "grid_vat_tot_txt")
        Me.grid_vat_tot_txt.BackColor = System.Drawing.Color.Transparent
        Me.grid_vat_tot_txt.BaseColor = System.Drawing.Color.White
        Me.grid_vat_tot_txt.BorderColor = System.Drawing.Color.Silver
        Me.grid_vat_tot_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.grid_vat_tot_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.grid_vat_tot_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grid_vat_tot_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.grid_vat_tot_txt.Name = "grid_vat_tot_txt"
        Me.grid_vat_tot_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.grid_vat_tot_txt.ReadOnly = True
        Me.grid_vat_tot_txt.SelectedText = ""
        '
        'grid_disc_tot_txt
        '
        resources.ApplyResources(Me.grid_disc_tot_txt, "grid_disc_tot_txt")
        Me.grid_disc_tot_txt.BackColor = System.Drawing.Color.Transparent
        Me.grid_disc_tot_txt.BaseColor = System.Drawing.Color.White
        Me.grid_disc_tot_txt.BorderColor = System.Drawing.Color.Silver
        Me.grid_disc_tot_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.grid_disc_tot_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.grid_disc_tot_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grid_disc_tot_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.grid_disc_tot_txt.Name = "grid_disc_tot_txt"
        Me.grid_disc_tot_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.grid_disc_tot_txt.ReadOnly = True
        Me.grid_disc_tot_txt.SelectedText = ""
        '
        'grid_gross_tot_txt
        '
        resources.ApplyResources(Me.grid_gross_tot_txt, "grid_gross_tot_txt")
        Me.grid_gross_tot_txt.BackColor = System.Drawing.Color.Transparent
        Me.grid_gross_tot_txt.BaseColor = System.Drawing.Color.White
        Me.grid_gross_tot_txt.BorderColor = System.Drawing.Color.Silver
        Me.grid_gross_tot_txt.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.grid_gross_tot_txt.FocusedBaseColor = System.Drawing.Color.White
        Me.grid_gross_tot_txt.FocusedBorderColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.grid_gross_tot_txt.FocusedForeColor = System.Drawing.SystemColors.ControlText
        Me.grid_gross_tot_txt.Name = "grid_gross_tot_txt"
        Me.grid_gross_tot_txt.PasswordChar = Global.Microsoft.VisualBasic.ChrW(0)
        Me.grid_gross_tot_txt.ReadOnly = True
        Me.grid_gross_tot_txt.SelectedText = ""
        '
        'OK
        '
        resources.ApplyResources(Me.OK, "OK")
        Me.OK.AnimationHoverSpeed = 0.07!
        Me.OK.AnimationSpeed = 0.03!
        Me.OK.BackColor = System.Drawing.Color.Transparent
        Me.OK.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OK.BorderColor = System.Drawing.Color.Black
        Me.OK.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OK.FocusedColor = System.Drawing.Color.Empty
        Me.OK.ForeColor = System.Drawing.Color.White
        Me.OK.Image = Nothing
        Me.OK.ImageSize = New System.Drawing.Size(20, 20)
        Me.OK.Name = "OK"
        Me.OK.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.OK.OnHoverBorderColor = System.Drawing.Color.Black
        Me.OK.OnHoverForeColor = System.Drawing.Color.White
        Me.OK.OnHoverImage = Nothing
        Me.OK.OnPressedColor = System.Drawing.Color.Black
        Me.OK.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'DataGridView2
        '
        Me.DataGridView2.AllowUserToAddRows = False
        Me.DataGridView2.AllowUserToDeleteRows = False
        Me.DataGridView2.AllowUserToResizeColumns = False
        Me.DataGridView2.AllowUserToResizeRows = False
        DataGridViewCellStyle8.BackColor = System.Drawing.Color.White
        Me.DataGridView2.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle8
        resources.ApplyResources(Me.DataGridView2, "DataGridView2")
        Me.DataGridView2.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView2.BackgroundColor = System.Drawing.Color.Linen
        Me.DataGridView2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView2.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.DataGridView2.ColumnHeadersBorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle9.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle9.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle9.ForeColor = System.Drawing.Color.White
        DataGridViewCellStyle9.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle9.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle9.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridView2.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle9
        Me.DataGridView2.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2, Me.Column3, Me.Column4, Me.Column5, Me.Column6, Me.Column7, Me.Column8, Me.Column9, Me.Column10, Me.Column11, Me.Column12, Me.Column13, Me.returnedqty, Me.Column15, Me.itemId, Me.sgst_rate, Me.igst_rate, Me.cess_rate})
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle11.BackColor = System.Drawing.Color.White
        DataGridViewCellStyle11.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        DataGridViewCellStyle11.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle11.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle11.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        DataGridViewCellStyle11.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridView2.DefaultCellStyle = DataGridViewCellStyle11
        Me.DataGridView2.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        Me.DataGridView2.EnableHeadersVisualStyles = False
        Me.DataGridView2.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView2.MultiSelect = False
        Me.DataGridView2.Name = "DataGridView2"
        Me.DataGridView2.RowHeadersVisible = False
        Me.DataGridView2.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        DataGridViewCellStyle10.BackColor = System.Drawing.Color.White
        Me.DataGridView2.RowsDefaultCellStyle = DataGridViewCellStyle10
        Me.DataGridView2.RowTemplate.Height = 30
        Me.DataGridView2.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.DataGridView2.Theme = Guna.UI.WinForms.GunaDataGridViewPresetThemes.Guna
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.BackColor = System.Drawing.Color.White
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.Font = Nothing
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.ForeColor = System.Drawing.Color.Empty
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.SelectionBackColor = System.Drawing.Color.Empty
        Me.DataGridView2.ThemeStyle.AlternatingRowsStyle.SelectionForeColor = System.Drawing.Color.Empty
        Me.DataGridView2.ThemeStyle.BackColor = System.Drawing.Color.Linen
        Me.DataGridView2.ThemeStyle.GridColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView2.ThemeStyle.HeaderStyle.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView2.ThemeStyle.HeaderStyle.BorderStyle = System.Windows.Forms.DataGridViewHeaderBorderStyle.None
        Me.DataGridView2.ThemeStyle.HeaderStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.DataGridView2.ThemeStyle.HeaderStyle.ForeColor = System.Drawing.Color.White
        Me.DataGridView2.ThemeStyle.HeaderStyle.HeaightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.DataGridView2.ThemeStyle.HeaderStyle.Height = 40
        Me.DataGridView2.ThemeStyle.ReadOnly = False
        Me.DataGridView2.ThemeStyle.RowsStyle.BackColor = System.Drawing.Color.White
        Me.DataGridView2.ThemeStyle.RowsStyle.BorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.DataGridView2.ThemeStyle.RowsStyle.Font = New System.Drawing.Font("Segoe UI", 10.5!)
        Me.DataGridView2.ThemeStyle.RowsStyle.ForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        Me.DataGridView2.ThemeStyle.RowsStyle.Height = 30
        Me.DataGridView2.ThemeStyle.RowsStyle.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(231, Byte), Integer), CType(CType(229, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.DataGridView2.ThemeStyle.RowsStyle.SelectionForeColor = System.Drawing.Color.FromArgb(CType(CType(71, Byte), Integer), CType(CType(69, Byte), Integer), CType(CType(94, Byte), Integer))
        '
        'Column1
        '
        resources.ApplyResources(Me.Column1, "Column1")
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        resources.ApplyResources(Me.Column2, "Column2")
        Me.Column2.Name = "Column2"
        '
        'Column3
        '
        resources.ApplyResources(Me.Column3, "Column3")
        Me.Column3.Name = "Column3"
        '
        'Column4
        '
        resources.ApplyResources(Me.Column4, "Column4")
        Me.Column4.Name = "Column4"
        '
        'Column5
        '
        resources.ApplyResources(Me.Column5, "Column5")
        Me.Column5.Name = "Column5"
        '
        'Column6
        '
        resources.ApplyResources(Me.Column6, "Column6")
        Me.Column6.Name = "Column6"
        '
        'Column7
        '
        resources.ApplyResources(Me.Column7, "Column7")
        Me.Column7.Name = "Column7"
        '
        'Column8
        '
        resources.ApplyResources(Me.Column8, "Column8")
        Me.Column8.Name = "Column8"
        '
        'Column9
        '
        resources.ApplyResources(Me.Column9, "Column9")
        Me.Column9.Name = "Column9"
        '
        'Column10
        '
        resources.ApplyResources(Me.Column10, "Column10")
        Me.Column10.Name = "Column10"
        '
        'Column11
        '
        resources.ApplyResources(Me.Column11, "Column11")
        Me.Column11.Name = "Column11"
        '
        'Column12
        '
        resources.ApplyResources(Me.Column12, "Column12")
        Me.Column12.Name = "Column12"
        '
        'Column13
        '
        resources.ApplyResources(Me.Column13, "Column13")
        Me.Column13.Name = "Column13"
        '
        'returnedqty
        '
        DataGridViewCellStyle12.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle12.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle12.SelectionBackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        DataGridViewCellStyle12.SelectionForeColor = System.Drawing.Color.Black
        Me.returnedqty.DefaultCellStyle = DataGridViewCellStyle12
        resources.ApplyResources(Me.returnedqty, "returnedqty")
        Me.returnedqty.Name = "returnedqty"
        '
        'Column15
        '
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle13.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Column15.DefaultCellStyle = DataGridViewCellStyle13
        resources.ApplyResources(Me.Column15, "Column15")
        Me.Column15.Name = "Column15"
        Me.Column15.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.Column15.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Automatic
        Me.Column15.Text = ""
        '
        'itemId
        '
        resources.ApplyResources(Me.itemId, "itemId")
        Me.itemId.Name = "itemId"
        '
        'sgst_rate
        '
        Me.sgst_rate.Name = "sgst_rate"
        Me.sgst_rate.Visible = False
        '
        'igst_rate
        '
        Me.igst_rate.Name = "igst_rate"
        Me.igst_rate.Visible = False
        '
        'cess_rate
        '
        Me.cess_rate.Name = "cess_rate"
        Me.cess_rate.Visible = False
        '
        'GunaLabel2
        '
        resources.ApplyResources(Me.GunaLabel2, "GunaLabel2")
        Me.GunaLabel2.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel2.Name = "GunaLabel2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'clientidTxt
        '
        Me.clientidTxt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.clientidTxt, "clientidTxt")
        Me.clientidTxt.Name = "clientidTxt"
        Me.clientidTxt.ReadOnly = True
        '
        'client_name_txt
        '
        Me.client_name_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.client_name_txt, "client_name_txt")
        Me.client_name_txt.Name = "client_name_txt"
        Me.client_name_txt.ReadOnly = True
        '
        'ReturnForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.client_name_txt)
        Me.Controls.Add(Me.clientidTxt)
        Me.Controls.Add(Me.GunaLabel2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel3)
        Me.Name = "ReturnForm"
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        CType(Me.DataGridView2, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Panel3 As Guna.UI.WinForms.GunaLinePanel
    Friend WithEvents add_all_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents grid_net_tot_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents grid_vat_tot_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents grid_disc_tot_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents grid_gross_tot_txt As Guna.UI.WinForms.GunaTextBox
    Friend WithEvents OK As Guna.UI.WinForms.GunaButton
    Friend WithEvents DataGridView2 As Guna.UI.WinForms.GunaDataGridView
    Friend WithEvents ret_status As Label
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents returnedqty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column15 As System.Windows.Forms.DataGridViewButtonColumn
    Friend WithEvents itemId As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents sgst_rate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents igst_rate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents cess_rate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Label1 As Label
    Friend WithEvents clientidTxt As TextBox
    Friend WithEvents client_name_txt As TextBox
End Class
