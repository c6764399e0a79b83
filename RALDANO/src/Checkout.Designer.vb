<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Checkout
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Checkout))
        Me.panel_ref_no_txt = New System.Windows.Forms.TextBox()
        Me.PaidTxt = New System.Windows.Forms.TextBox()
        Me.GunaLabel3 = New Guna.UI.WinForms.GunaLabel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.checkout_net_payable_lbl = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel1 = New Guna.UI.WinForms.GunaLabel()
        Me.GunaLabel2 = New Guna.UI.WinForms.GunaLabel()
        Me.paymenttypeGrid = New System.Windows.Forms.DataGridView()
        Me.id = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.paymentType = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.amount = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.balance_txt = New System.Windows.Forms.TextBox()
        Me.GunaLabel4 = New Guna.UI.WinForms.GunaLabel()
        Me.changeReturn_txt = New System.Windows.Forms.TextBox()
        Me.GunaLabel5 = New Guna.UI.WinForms.GunaLabel()
        Me.amtReceived_txt = New System.Windows.Forms.TextBox()
        Me.GunaLabel6 = New Guna.UI.WinForms.GunaLabel()
        Me.paymentMethodPanel_1 = New System.Windows.Forms.FlowLayoutPanel()
        Me.cashPanel_1 = New System.Windows.Forms.Panel()
        Me.cash_picture_1 = New Guna.UI.WinForms.GunaButton()
        Me.cash_label_1 = New System.Windows.Forms.Label()
        Me.cardPanel_1 = New System.Windows.Forms.Panel()
        Me.card_picture_1 = New Guna.UI.WinForms.GunaButton()
        Me.card_label_1 = New System.Windows.Forms.Label()
        Me.creditPanel_1 = New System.Windows.Forms.Panel()
        Me.credit_picture_1 = New Guna.UI.WinForms.GunaButton()
        Me.credit_label_1 = New System.Windows.Forms.Label()
        Me.split_Panel_1 = New System.Windows.Forms.Panel()
        Me.split_picture_1 = New Guna.UI.WinForms.GunaButton()
        Me.split_Label_1 = New System.Windows.Forms.Label()
        Me.onlinePayment_panel_1 = New System.Windows.Forms.Panel()
        Me.online_payment_picture_1 = New Guna.UI.WinForms.GunaButton()
        Me.online_payment_label_1 = New System.Windows.Forms.Label()
        Me.checkout_exit_btn = New Guna.UI.WinForms.GunaButton()
        Me.checkout_save_btn = New Guna.UI.WinForms.GunaButton()
        Me.Panel1.SuspendLayout()
        CType(Me.paymenttypeGrid, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.paymentMethodPanel_1.SuspendLayout()
        Me.cashPanel_1.SuspendLayout()
        Me.cardPanel_1.SuspendLayout()
        Me.creditPanel_1.SuspendLayout()
        Me.split_Panel_1.SuspendLayout()
        Me.onlinePayment_panel_1.SuspendLayout()
        Me.SuspendLayout()
        '
        'panel_ref_no_txt
        '
        resources.ApplyResources(Me.panel_ref_no_txt, "panel_ref_no_txt")
        Me.panel_ref_no_txt.Name = "panel_ref_no_txt"
        '
        'PaidTxt
        '
        resources.ApplyResources(Me.PaidTxt, "PaidTxt")
        Me.PaidTxt.Name = "PaidTxt"
        Me.PaidTxt.ReadOnly = True
        '
        'GunaLabel3
        '
        resources.ApplyResources(Me.GunaLabel3, "GunaLabel3")
        Me.GunaLabel3.Name = "GunaLabel3"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.FromArgb(CType(CType(13, Byte), Integer), CType(CType(148, Byte), Integer), CType(CType(136, Byte), Integer))
        Me.Panel1.Controls.Add(Me.checkout_net_payable_lbl)
        Me.Panel1.Controls.Add(Me.GunaLabel1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'checkout_net_payable_lbl
        '
        resources.ApplyResources(Me.checkout_net_payable_lbl, "checkout_net_payable_lbl")
        Me.checkout_net_payable_lbl.ForeColor = System.Drawing.Color.White
        Me.checkout_net_payable_lbl.Name = "checkout_net_payable_lbl"
        '
        'GunaLabel1
        '
        resources.ApplyResources(Me.GunaLabel1, "GunaLabel1")
        Me.GunaLabel1.ForeColor = System.Drawing.Color.White
        Me.GunaLabel1.Name = "GunaLabel1"
        '
        'GunaLabel2
        '
        resources.ApplyResources(Me.GunaLabel2, "GunaLabel2")
        Me.GunaLabel2.Name = "GunaLabel2"
        '
        'paymenttypeGrid
        '
        Me.paymenttypeGrid.AllowUserToAddRows = False
        Me.paymenttypeGrid.AllowUserToDeleteRows = False
        Me.paymenttypeGrid.AllowUserToResizeColumns = False
        Me.paymenttypeGrid.AllowUserToResizeRows = False
        resources.ApplyResources(Me.paymenttypeGrid, "paymenttypeGrid")
        Me.paymenttypeGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.paymenttypeGrid.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.id, Me.paymentType, Me.amount})
        Me.paymenttypeGrid.Name = "paymenttypeGrid"
        Me.paymenttypeGrid.RowTemplate.Height = 20
        '
        'id
        '
        resources.ApplyResources(Me.id, "id")
        Me.id.Name = "id"
        Me.id.ReadOnly = True
        '
        'paymentType
        '
        resources.ApplyResources(Me.paymentType, "paymentType")
        Me.paymentType.Name = "paymentType"
        Me.paymentType.ReadOnly = True
        '
        'amount
        '
        resources.ApplyResources(Me.amount, "amount")
        Me.amount.Name = "amount"
        '
        'balance_txt
        '
        resources.ApplyResources(Me.balance_txt, "balance_txt")
        Me.balance_txt.Name = "balance_txt"
        Me.balance_txt.ReadOnly = True
        '
        'GunaLabel4
        '
        resources.ApplyResources(Me.GunaLabel4, "GunaLabel4")
        Me.GunaLabel4.Name = "GunaLabel4"
        '
        'changeReturn_txt
        '
        resources.ApplyResources(Me.changeReturn_txt, "changeReturn_txt")
        Me.changeReturn_txt.Name = "changeReturn_txt"
        '
        'GunaLabel5
        '
        resources.ApplyResources(Me.GunaLabel5, "GunaLabel5")
        Me.GunaLabel5.Name = "GunaLabel5"
        '
        'amtReceived_txt
        '
        resources.ApplyResources(Me.amtReceived_txt, "amtReceived_txt")
        Me.amtReceived_txt.Name = "amtReceived_txt"
        '
        'GunaLabel6
        '
        resources.ApplyResources(Me.GunaLabel6, "GunaLabel6")
        Me.GunaLabel6.Name = "GunaLabel6"
        '
        'paymentMethodPanel_1
        '
        Me.paymentMethodPanel_1.Controls.Add(Me.cashPanel_1)
        Me.paymentMethodPanel_1.Controls.Add(Me.cardPanel_1)
        Me.paymentMethodPanel_1.Controls.Add(Me.creditPanel_1)
        Me.paymentMethodPanel_1.Controls.Add(Me.split_Panel_1)
        Me.paymentMethodPanel_1.Controls.Add(Me.onlinePayment_panel_1)
        resources.ApplyResources(Me.paymentMethodPanel_1, "paymentMethodPanel_1")
        Me.paymentMethodPanel_1.Name = "paymentMethodPanel_1"
        '
        'cashPanel_1
        '
        Me.cashPanel_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cashPanel_1.Controls.Add(Me.cash_picture_1)
        Me.cashPanel_1.Controls.Add(Me.cash_label_1)
        resources.ApplyResources(Me.cashPanel_1, "cashPanel_1")
        Me.cashPanel_1.Name = "cashPanel_1"
        '
        'cash_picture_1
        '
        Me.cash_picture_1.AnimationHoverSpeed = 0.07!
        Me.cash_picture_1.AnimationSpeed = 0.03!
        resources.ApplyResources(Me.cash_picture_1, "cash_picture_1")
        Me.cash_picture_1.BaseColor = System.Drawing.Color.Transparent
        Me.cash_picture_1.BorderColor = System.Drawing.Color.Black
        Me.cash_picture_1.DialogResult = System.Windows.Forms.DialogResult.None
        Me.cash_picture_1.FocusedColor = System.Drawing.Color.Empty
        Me.cash_picture_1.ForeColor = System.Drawing.Color.White
        Me.cash_picture_1.Image = My.Resources.Resources._333
        Me.cash_picture_1.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.cash_picture_1.ImageSize = New System.Drawing.Size(70, 35)
        Me.cash_picture_1.Name = "cash_picture_1"
        Me.cash_picture_1.OnHoverBaseColor = System.Drawing.Color.Transparent
        Me.cash_picture_1.OnHoverBorderColor = System.Drawing.Color.Black
        Me.cash_picture_1.OnHoverForeColor = System.Drawing.Color.White
        Me.cash_picture_1.OnHoverImage = Nothing
        Me.cash_picture_1.OnPressedColor = System.Drawing.Color.Transparent
        '
        'cash_label_1
        '
        resources.ApplyResources(Me.cash_label_1, "cash_label_1")
        Me.cash_label_1.Name = "cash_label_1"
        '
        'cardPanel_1
        '
        Me.cardPanel_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.cardPanel_1.Controls.Add(Me.card_picture_1)
        Me.cardPanel_1.Controls.Add(Me.card_label_1)
        resources.ApplyResources(Me.cardPanel_1, "cardPanel_1")
        Me.cardPanel_1.Name = "cardPanel_1"
        '
        'card_picture_1
        '
        Me.card_picture_1.AnimationHoverSpeed = 0.07!
        Me.card_picture_1.AnimationSpeed = 0.03!
        Me.card_picture_1.BaseColor = System.Drawing.Color.Transparent
        Me.card_picture_1.BorderColor = System.Drawing.Color.Black
        Me.card_picture_1.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.card_picture_1, "card_picture_1")
        Me.card_picture_1.FocusedColor = System.Drawing.Color.Empty
        Me.card_picture_1.ForeColor = System.Drawing.Color.White
        Me.card_picture_1.Image = My.Resources.Resources.download__1__removebg_preview
        Me.card_picture_1.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.card_picture_1.ImageSize = New System.Drawing.Size(50, 30)
        Me.card_picture_1.Name = "card_picture_1"
        Me.card_picture_1.OnHoverBaseColor = System.Drawing.Color.Transparent
        Me.card_picture_1.OnHoverBorderColor = System.Drawing.Color.Black
        Me.card_picture_1.OnHoverForeColor = System.Drawing.Color.White
        Me.card_picture_1.OnHoverImage = Nothing
        Me.card_picture_1.OnPressedColor = System.Drawing.Color.Transparent
        '
        'card_label_1
        '
        resources.ApplyResources(Me.card_label_1, "card_label_1")
        Me.card_label_1.Name = "card_label_1"
        '
        'creditPanel_1
        '
        Me.creditPanel_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.creditPanel_1.Controls.Add(Me.credit_picture_1)
        Me.creditPanel_1.Controls.Add(Me.credit_label_1)
        resources.ApplyResources(Me.creditPanel_1, "creditPanel_1")
        Me.creditPanel_1.Name = "creditPanel_1"
        '
        'credit_picture_1
        '
        Me.credit_picture_1.AnimationHoverSpeed = 0.07!
        Me.credit_picture_1.AnimationSpeed = 0.03!
        Me.credit_picture_1.BaseColor = System.Drawing.Color.Transparent
        Me.credit_picture_1.BorderColor = System.Drawing.Color.Black
        Me.credit_picture_1.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.credit_picture_1, "credit_picture_1")
        Me.credit_picture_1.FocusedColor = System.Drawing.Color.Empty
        Me.credit_picture_1.ForeColor = System.Drawing.Color.White
        Me.credit_picture_1.Image = My.Resources.Resources._11326890
        Me.credit_picture_1.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.credit_picture_1.ImageSize = New System.Drawing.Size(50, 40)
        Me.credit_picture_1.Name = "credit_picture_1"
        Me.credit_picture_1.OnHoverBaseColor = System.Drawing.Color.Transparent
        Me.credit_picture_1.OnHoverBorderColor = System.Drawing.Color.Black
        Me.credit_picture_1.OnHoverForeColor = System.Drawing.Color.White
        Me.credit_picture_1.OnHoverImage = Nothing
        Me.credit_picture_1.OnPressedColor = System.Drawing.Color.Transparent
        '
        'credit_label_1
        '
        resources.ApplyResources(Me.credit_label_1, "credit_label_1")
        Me.credit_label_1.Name = "credit_label_1"
        '
        'split_Panel_1
        '
        Me.split_Panel_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.split_Panel_1.Controls.Add(Me.split_picture_1)
        Me.split_Panel_1.Controls.Add(Me.split_Label_1)
        resources.ApplyResources(Me.split_Panel_1, "split_Panel_1")
        Me.split_Panel_1.Name = "split_Panel_1"
        '
        'split_picture_1
        '
        Me.split_picture_1.AnimationHoverSpeed = 0.07!
        Me.split_picture_1.AnimationSpeed = 0.03!
        Me.split_picture_1.BaseColor = System.Drawing.Color.Transparent
        Me.split_picture_1.BorderColor = System.Drawing.Color.Black
        Me.split_picture_1.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.split_picture_1, "split_picture_1")
        Me.split_picture_1.FocusedColor = System.Drawing.Color.Empty
        Me.split_picture_1.ForeColor = System.Drawing.Color.White
        Me.split_picture_1.Image = My.Resources.Resources.broken_money
        Me.split_picture_1.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.split_picture_1.ImageSize = New System.Drawing.Size(50, 40)
        Me.split_picture_1.Name = "split_picture_1"
        Me.split_picture_1.OnHoverBaseColor = System.Drawing.Color.Transparent
        Me.split_picture_1.OnHoverBorderColor = System.Drawing.Color.Black
        Me.split_picture_1.OnHoverForeColor = System.Drawing.Color.White
        Me.split_picture_1.OnHoverImage = Nothing
        Me.split_picture_1.OnPressedColor = System.Drawing.Color.Transparent
        '
        'split_Label_1
        '
        resources.ApplyResources(Me.split_Label_1, "split_Label_1")
        Me.split_Label_1.Name = "split_Label_1"
        '
        'onlinePayment_panel_1
        '
        Me.onlinePayment_panel_1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.onlinePayment_panel_1.Controls.Add(Me.online_payment_picture_1)
        Me.onlinePayment_panel_1.Controls.Add(Me.online_payment_label_1)
        resources.ApplyResources(Me.onlinePayment_panel_1, "onlinePayment_panel_1")
        Me.onlinePayment_panel_1.Name = "onlinePayment_panel_1"
        '
        'online_payment_picture_1
        '
        Me.online_payment_picture_1.AnimationHoverSpeed = 0.07!
        Me.online_payment_picture_1.AnimationSpeed = 0.03!
        Me.online_payment_picture_1.BaseColor = System.Drawing.Color.Transparent
        Me.online_payment_picture_1.BorderColor = System.Drawing.Color.Black
        Me.online_payment_picture_1.DialogResult = System.Windows.Forms.DialogResult.None
        resources.ApplyResources(Me.online_payment_picture_1, "online_payment_picture_1")
        Me.online_payment_picture_1.FocusedColor = System.Drawing.Color.Empty
        Me.online_payment_picture_1.ForeColor = System.Drawing.Color.White
        Me.online_payment_picture_1.Image = My.Resources.Resources.online_payment
        Me.online_payment_picture_1.ImageAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.online_payment_picture_1.ImageSize = New System.Drawing.Size(50, 40)
        Me.online_payment_picture_1.Name = "online_payment_picture_1"
        Me.online_payment_picture_1.OnHoverBaseColor = System.Drawing.Color.Transparent
        Me.online_payment_picture_1.OnHoverBorderColor = System.Drawing.Color.Black
        Me.online_payment_picture_1.OnHoverForeColor = System.Drawing.Color.White
        Me.online_payment_picture_1.OnHoverImage = Nothing
        Me.online_payment_picture_1.OnPressedColor = System.Drawing.Color.Transparent
        '
        'online_payment_label_1
        '
        resources.ApplyResources(Me.online_payment_label_1, "online_payment_label_1")
        Me.online_payment_label_1.Name = "online_payment_label_1"
        '
        'checkout_exit_btn
        '
        Me.checkout_exit_btn.AnimationHoverSpeed = 0.07!
        Me.checkout_exit_btn.AnimationSpeed = 0.03!
        resources.ApplyResources(Me.checkout_exit_btn, "checkout_exit_btn")
        Me.checkout_exit_btn.BaseColor = System.Drawing.Color.LightSlateGray
        Me.checkout_exit_btn.BorderColor = System.Drawing.Color.Black
        Me.checkout_exit_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.checkout_exit_btn.FocusedColor = System.Drawing.Color.Empty
        Me.checkout_exit_btn.ForeColor = System.Drawing.Color.White
        Me.checkout_exit_btn.Image = My.Resources.Resources.CANCEL
        Me.checkout_exit_btn.ImageSize = New System.Drawing.Size(30, 30)
        Me.checkout_exit_btn.Name = "checkout_exit_btn"
        Me.checkout_exit_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.checkout_exit_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.checkout_exit_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.checkout_exit_btn.OnHoverImage = Nothing
        Me.checkout_exit_btn.OnPressedColor = System.Drawing.Color.Lime
        Me.checkout_exit_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'checkout_save_btn
        '
        Me.checkout_save_btn.AnimationHoverSpeed = 0.07!
        Me.checkout_save_btn.AnimationSpeed = 0.03!
        resources.ApplyResources(Me.checkout_save_btn, "checkout_save_btn")
        Me.checkout_save_btn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.checkout_save_btn.BorderColor = System.Drawing.Color.Black
        Me.checkout_save_btn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.checkout_save_btn.FocusedColor = System.Drawing.Color.Empty
        Me.checkout_save_btn.ForeColor = System.Drawing.Color.White
        Me.checkout_save_btn.Image = My.Resources.Resources.save10
        Me.checkout_save_btn.ImageSize = New System.Drawing.Size(30, 30)
        Me.checkout_save_btn.Name = "checkout_save_btn"
        Me.checkout_save_btn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.checkout_save_btn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.checkout_save_btn.OnHoverForeColor = System.Drawing.Color.White
        Me.checkout_save_btn.OnHoverImage = Nothing
        Me.checkout_save_btn.OnPressedColor = System.Drawing.Color.Lime
        Me.checkout_save_btn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Checkout
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.Controls.Add(Me.paymentMethodPanel_1)
        Me.Controls.Add(Me.changeReturn_txt)
        Me.Controls.Add(Me.GunaLabel5)
        Me.Controls.Add(Me.amtReceived_txt)
        Me.Controls.Add(Me.GunaLabel6)
        Me.Controls.Add(Me.balance_txt)
        Me.Controls.Add(Me.GunaLabel4)
        Me.Controls.Add(Me.paymenttypeGrid)
        Me.Controls.Add(Me.panel_ref_no_txt)
        Me.Controls.Add(Me.PaidTxt)
        Me.Controls.Add(Me.GunaLabel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GunaLabel2)
        Me.Controls.Add(Me.checkout_exit_btn)
        Me.Controls.Add(Me.checkout_save_btn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "Checkout"
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.paymenttypeGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.paymentMethodPanel_1.ResumeLayout(False)
        Me.cashPanel_1.ResumeLayout(False)
        Me.cardPanel_1.ResumeLayout(False)
        Me.creditPanel_1.ResumeLayout(False)
        Me.split_Panel_1.ResumeLayout(False)
        Me.onlinePayment_panel_1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents panel_ref_no_txt As TextBox
    Friend WithEvents PaidTxt As TextBox
    Friend WithEvents GunaLabel3 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents checkout_net_payable_lbl As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel1 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents GunaLabel2 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents checkout_exit_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents checkout_save_btn As Guna.UI.WinForms.GunaButton
    Friend WithEvents paymenttypeGrid As DataGridView
    Friend WithEvents balance_txt As TextBox
    Friend WithEvents GunaLabel4 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents changeReturn_txt As TextBox
    Friend WithEvents GunaLabel5 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents amtReceived_txt As TextBox
    Friend WithEvents GunaLabel6 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents id As DataGridViewTextBoxColumn
    Friend WithEvents paymentType As DataGridViewTextBoxColumn
    Friend WithEvents amount As DataGridViewTextBoxColumn
    Friend WithEvents paymentMethodPanel_1 As FlowLayoutPanel
    Friend WithEvents cashPanel_1 As Panel
    Friend WithEvents cash_picture_1 As Guna.UI.WinForms.GunaButton
    Friend WithEvents cash_label_1 As Label
    Friend WithEvents cardPanel_1 As Panel
    Friend WithEvents card_picture_1 As Guna.UI.WinForms.GunaButton
    Friend WithEvents card_label_1 As Label
    Friend WithEvents creditPanel_1 As Panel
    Friend WithEvents credit_picture_1 As Guna.UI.WinForms.GunaButton
    Friend WithEvents credit_label_1 As Label
    Friend WithEvents split_Panel_1 As Panel
    Friend WithEvents split_picture_1 As Guna.UI.WinForms.GunaButton
    Friend WithEvents split_Label_1 As Label
    Friend WithEvents onlinePayment_panel_1 As Panel
    Friend WithEvents online_payment_picture_1 As Guna.UI.WinForms.GunaButton
    Friend WithEvents online_payment_label_1 As Label
End Class
