<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DueReport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DueReport))
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.exitBtn = New Guna.UI.WinForms.GunaButton()
        Me.searchBtn = New Guna.UI.WinForms.GunaButton()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.customerRad = New System.Windows.Forms.RadioButton()
        Me.supplierRad = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.PendingClientsRad = New System.Windows.Forms.RadioButton()
        Me.All_rad_btn = New System.Windows.Forms.RadioButton()
        Me.Panel9.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'Panel9
        '
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Controls.Add(Me.exitBtn)
        Me.Panel9.Controls.Add(Me.searchBtn)
        Me.Panel9.Name = "Panel9"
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
        'searchBtn
        '
        resources.ApplyResources(Me.searchBtn, "searchBtn")
        Me.searchBtn.AnimationHoverSpeed = 0.07!
        Me.searchBtn.AnimationSpeed = 0.03!
        Me.searchBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchBtn.BorderColor = System.Drawing.Color.Black
        Me.searchBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.searchBtn.FocusedColor = System.Drawing.Color.Empty
        Me.searchBtn.ForeColor = System.Drawing.Color.White
        Me.searchBtn.Image = Nothing
        Me.searchBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.searchBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.searchBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.searchBtn.OnHoverImage = Nothing
        Me.searchBtn.OnPressedColor = System.Drawing.Color.Black
        Me.searchBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Headerlabel
        '
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'customerRad
        '
        resources.ApplyResources(Me.customerRad, "customerRad")
        Me.customerRad.Checked = True
        Me.customerRad.Name = "customerRad"
        Me.customerRad.TabStop = True
        Me.customerRad.UseVisualStyleBackColor = True
        '
        'supplierRad
        '
        resources.ApplyResources(Me.supplierRad, "supplierRad")
        Me.supplierRad.Name = "supplierRad"
        Me.supplierRad.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.customerRad)
        Me.Panel1.Controls.Add(Me.supplierRad)
        Me.Panel1.Name = "Panel1"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel2.Controls.Add(Me.PendingClientsRad)
        Me.Panel2.Controls.Add(Me.All_rad_btn)
        Me.Panel2.Name = "Panel2"
        '
        'PendingClientsRad
        '
        resources.ApplyResources(Me.PendingClientsRad, "PendingClientsRad")
        Me.PendingClientsRad.Checked = True
        Me.PendingClientsRad.Name = "PendingClientsRad"
        Me.PendingClientsRad.TabStop = True
        Me.PendingClientsRad.UseVisualStyleBackColor = True
        '
        'All_rad_btn
        '
        resources.ApplyResources(Me.All_rad_btn, "All_rad_btn")
        Me.All_rad_btn.Name = "All_rad_btn"
        Me.All_rad_btn.UseVisualStyleBackColor = True
        '
        'DueReport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "DueReport"
        Me.Panel9.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Panel9 As Panel
    Friend WithEvents exitBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents searchBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Headerlabel As Label
    Friend WithEvents customerRad As RadioButton
    Friend WithEvents supplierRad As RadioButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents PendingClientsRad As RadioButton
    Friend WithEvents All_rad_btn As RadioButton
End Class
