<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class login
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(login))
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ar_pass_lab = New System.Windows.Forms.Label()
        Me.ar_user_lab = New System.Windows.Forms.Label()
        Me.PasswordText = New System.Windows.Forms.TextBox()
        Me.PasswordLabel = New System.Windows.Forms.Label()
        Me.UsernameLabel = New System.Windows.Forms.Label()
        Me.usernametxt1 = New System.Windows.Forms.ComboBox()
        Me.register_btn = New System.Windows.Forms.Button()
        Me.sql_start = New System.Windows.Forms.Button()
        Me.expire_lbl = New System.Windows.Forms.Label()
        Me.OK = New Guna.UI.WinForms.GunaButton()
        Me.Cancel = New Guna.UI.WinForms.GunaButton()
        Me.langcomb = New Guna.UI.WinForms.GunaComboBox()
        Me.keyboardBtn = New System.Windows.Forms.PictureBox()
        Me.FinancialYearSelectionBtn = New System.Windows.Forms.Button()
        CType(Me.keyboardBtn, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'ar_pass_lab
        '
        resources.ApplyResources(Me.ar_pass_lab, "ar_pass_lab")
        Me.ar_pass_lab.BackColor = System.Drawing.Color.Transparent
        Me.ar_pass_lab.ForeColor = System.Drawing.Color.Black
        Me.ar_pass_lab.Name = "ar_pass_lab"
        '
        'ar_user_lab
        '
        resources.ApplyResources(Me.ar_user_lab, "ar_user_lab")
        Me.ar_user_lab.BackColor = System.Drawing.Color.Transparent
        Me.ar_user_lab.ForeColor = System.Drawing.Color.Black
        Me.ar_user_lab.Name = "ar_user_lab"
        '
        'PasswordText
        '
        Me.PasswordText.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.PasswordText, "PasswordText")
        Me.PasswordText.Name = "PasswordText"
        '
        'PasswordLabel
        '
        Me.PasswordLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.PasswordLabel, "PasswordLabel")
        Me.PasswordLabel.ForeColor = System.Drawing.Color.Black
        Me.PasswordLabel.Name = "PasswordLabel"
        '
        'UsernameLabel
        '
        Me.UsernameLabel.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.UsernameLabel, "UsernameLabel")
        Me.UsernameLabel.ForeColor = System.Drawing.Color.Black
        Me.UsernameLabel.Name = "UsernameLabel"
        '
        'usernametxt1
        '
        Me.usernametxt1.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.usernametxt1.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.usernametxt1.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.usernametxt1, "usernametxt1")
        Me.usernametxt1.FormattingEnabled = True
        Me.usernametxt1.Name = "usernametxt1"
        '
        'register_btn
        '
        resources.ApplyResources(Me.register_btn, "register_btn")
        Me.register_btn.Name = "register_btn"
        Me.register_btn.UseVisualStyleBackColor = True
        '
        'sql_start
        '
        resources.ApplyResources(Me.sql_start, "sql_start")
        Me.sql_start.Name = "sql_start"
        Me.sql_start.UseVisualStyleBackColor = True
        '
        'expire_lbl
        '
        Me.expire_lbl.BackColor = System.Drawing.Color.Transparent
        resources.ApplyResources(Me.expire_lbl, "expire_lbl")
        Me.expire_lbl.ForeColor = System.Drawing.Color.Yellow
        Me.expire_lbl.Name = "expire_lbl"
        '
        'OK
        '
        Me.OK.AnimationHoverSpeed = 0.07!
        Me.OK.AnimationSpeed = 0.03!
        Me.OK.BackColor = System.Drawing.Color.Transparent
        Me.OK.BaseColor = System.Drawing.Color.Teal
        Me.OK.BorderColor = System.Drawing.Color.Black
        Me.OK.DialogResult = System.Windows.Forms.DialogResult.None
        Me.OK.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.OK, "OK")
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
        'Cancel
        '
        Me.Cancel.AnimationHoverSpeed = 0.07!
        Me.Cancel.AnimationSpeed = 0.03!
        Me.Cancel.BackColor = System.Drawing.Color.Transparent
        Me.Cancel.BaseColor = System.Drawing.Color.Teal
        Me.Cancel.BorderColor = System.Drawing.Color.Black
        Me.Cancel.DialogResult = System.Windows.Forms.DialogResult.None
        Me.Cancel.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.Cancel, "Cancel")
        Me.Cancel.ForeColor = System.Drawing.Color.White
        Me.Cancel.Image = Nothing
        Me.Cancel.ImageSize = New System.Drawing.Size(20, 20)
        Me.Cancel.Name = "Cancel"
        Me.Cancel.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Cancel.OnHoverBorderColor = System.Drawing.Color.Black
        Me.Cancel.OnHoverForeColor = System.Drawing.Color.White
        Me.Cancel.OnHoverImage = Nothing
        Me.Cancel.OnPressedColor = System.Drawing.Color.Black
        Me.Cancel.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'langcomb
        '
        Me.langcomb.BackColor = System.Drawing.Color.Transparent
        Me.langcomb.BaseColor = System.Drawing.Color.White
        Me.langcomb.BorderColor = System.Drawing.Color.Silver
        Me.langcomb.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.langcomb.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.langcomb.FocusedColor = System.Drawing.Color.Empty
        resources.ApplyResources(Me.langcomb, "langcomb")
        Me.langcomb.ForeColor = System.Drawing.Color.Black
        Me.langcomb.FormattingEnabled = True
        Me.langcomb.Items.AddRange(New Object() {resources.GetString("langcomb.Items"), resources.GetString("langcomb.Items1")})
        Me.langcomb.Name = "langcomb"
        Me.langcomb.OnHoverItemBaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.langcomb.OnHoverItemForeColor = System.Drawing.Color.White
        '
        'keyboardBtn
        '
        Me.keyboardBtn.BackColor = System.Drawing.Color.Transparent
        Me.keyboardBtn.Image = My.Resources.Resources.keyboard
        resources.ApplyResources(Me.keyboardBtn, "keyboardBtn")
        Me.keyboardBtn.Name = "keyboardBtn"
        Me.keyboardBtn.TabStop = False
        '
        'FinancialYearSelectionBtn
        '
        resources.ApplyResources(Me.FinancialYearSelectionBtn, "FinancialYearSelectionBtn")
        Me.FinancialYearSelectionBtn.Name = "FinancialYearSelectionBtn"
        Me.FinancialYearSelectionBtn.UseVisualStyleBackColor = True
        '
        'login
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Silver
        Me.BackgroundImage = My.Resources.Resources.login_screen4
        Me.Controls.Add(Me.FinancialYearSelectionBtn)
        Me.Controls.Add(Me.keyboardBtn)
        Me.Controls.Add(Me.langcomb)
        Me.Controls.Add(Me.Cancel)
        Me.Controls.Add(Me.OK)
        Me.Controls.Add(Me.expire_lbl)
        Me.Controls.Add(Me.sql_start)
        Me.Controls.Add(Me.register_btn)
        Me.Controls.Add(Me.usernametxt1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.ar_pass_lab)
        Me.Controls.Add(Me.ar_user_lab)
        Me.Controls.Add(Me.PasswordText)
        Me.Controls.Add(Me.PasswordLabel)
        Me.Controls.Add(Me.UsernameLabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "login"
        CType(Me.keyboardBtn, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents ar_pass_lab As Label
    Friend WithEvents ar_user_lab As Label
    Friend WithEvents PasswordText As TextBox
    Friend WithEvents PasswordLabel As Label
    Friend WithEvents UsernameLabel As Label
    Friend WithEvents usernametxt1 As ComboBox
    Friend WithEvents register_btn As Button
    Friend WithEvents sql_start As Button
    Friend WithEvents expire_lbl As Label
    Friend WithEvents OK As Guna.UI.WinForms.GunaButton
    Friend WithEvents Cancel As Guna.UI.WinForms.GunaButton
    Friend WithEvents langcomb As Guna.UI.WinForms.GunaComboBox
    Friend WithEvents keyboardBtn As PictureBox
    Friend WithEvents FinancialYearSelectionBtn As Button
End Class
