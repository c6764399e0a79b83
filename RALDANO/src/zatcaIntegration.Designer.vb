<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class zatcaIntegration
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
        Me.Label1 = New System.Windows.Forms.Label()
        Me.organizationTxt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.tinTxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.commonNameTxt = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.unitTxt = New System.Windows.Forms.TextBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.streetTxt = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.categoryTxt = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.emailTxt = New System.Windows.Forms.TextBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.integrationTypeCombo = New System.Windows.Forms.ComboBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.invoiceTypeCombo = New System.Windows.Forms.ComboBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.otpTxt = New System.Windows.Forms.TextBox()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.submitTypeCombo = New System.Windows.Forms.ComboBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.submitStartDatePicker = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.productLanguageCombo = New System.Windows.Forms.ComboBox()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.statusValueLabel = New System.Windows.Forms.Label()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.onboardbtn = New System.Windows.Forms.Button()
        Me.exit_btn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Top
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(800, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "ZATCA Integration"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 68)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(145, 20)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Organization Name"
        '
        'organizationTxt
        '
        Me.organizationTxt.Location = New System.Drawing.Point(170, 65)
        Me.organizationTxt.Name = "organizationTxt"
        Me.organizationTxt.Size = New System.Drawing.Size(210, 21)
        Me.organizationTxt.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(20, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(145, 20)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "VAT Number (TIN)"
        '
        'tinTxt
        '
        Me.tinTxt.Location = New System.Drawing.Point(170, 101)
        Me.tinTxt.Name = "tinTxt"
        Me.tinTxt.Size = New System.Drawing.Size(210, 21)
        Me.tinTxt.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(20, 140)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(145, 20)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Common Name"
        '
        'commonNameTxt
        '
        Me.commonNameTxt.Location = New System.Drawing.Point(170, 137)
        Me.commonNameTxt.Name = "commonNameTxt"
        Me.commonNameTxt.Size = New System.Drawing.Size(210, 21)
        Me.commonNameTxt.TabIndex = 6
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(20, 176)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(145, 20)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Branch / Unit Name"
        '
        'unitTxt
        '
        Me.unitTxt.Location = New System.Drawing.Point(170, 173)
        Me.unitTxt.Name = "unitTxt"
        Me.unitTxt.Size = New System.Drawing.Size(210, 21)
        Me.unitTxt.TabIndex = 8
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(20, 212)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(145, 20)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Location / Street"
        '
        'streetTxt
        '
        Me.streetTxt.Location = New System.Drawing.Point(170, 209)
        Me.streetTxt.Name = "streetTxt"
        Me.streetTxt.Size = New System.Drawing.Size(210, 21)
        Me.streetTxt.TabIndex = 10
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(20, 248)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(145, 20)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Business Category"
        '
        'categoryTxt
        '
        Me.categoryTxt.Location = New System.Drawing.Point(170, 245)
        Me.categoryTxt.Name = "categoryTxt"
        Me.categoryTxt.Size = New System.Drawing.Size(210, 21)
        Me.categoryTxt.TabIndex = 12
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(20, 284)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(145, 20)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Email"
        '
        'emailTxt
        '
        Me.emailTxt.Location = New System.Drawing.Point(170, 281)
        Me.emailTxt.Name = "emailTxt"
        Me.emailTxt.Size = New System.Drawing.Size(210, 21)
        Me.emailTxt.TabIndex = 14
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(410, 68)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(155, 20)
        Me.Label8.TabIndex = 15
        Me.Label8.Text = "Integration Type"
        '
        'integrationTypeCombo
        '
        Me.integrationTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.integrationTypeCombo.Location = New System.Drawing.Point(570, 65)
        Me.integrationTypeCombo.Name = "integrationTypeCombo"
        Me.integrationTypeCombo.Size = New System.Drawing.Size(210, 21)
        Me.integrationTypeCombo.TabIndex = 16
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(410, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(155, 20)
        Me.Label9.TabIndex = 17
        Me.Label9.Text = "Invoice Type"
        '
        'invoiceTypeCombo
        '
        Me.invoiceTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.invoiceTypeCombo.Location = New System.Drawing.Point(570, 101)
        Me.invoiceTypeCombo.Name = "invoiceTypeCombo"
        Me.invoiceTypeCombo.Size = New System.Drawing.Size(210, 21)
        Me.invoiceTypeCombo.TabIndex = 18
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(410, 140)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(155, 20)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "OTP"
        '
        'otpTxt
        '
        Me.otpTxt.Location = New System.Drawing.Point(570, 137)
        Me.otpTxt.Name = "otpTxt"
        Me.otpTxt.Size = New System.Drawing.Size(210, 21)
        Me.otpTxt.TabIndex = 20
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(410, 176)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(155, 20)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Submit Type"
        '
        'submitTypeCombo
        '
        Me.submitTypeCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.submitTypeCombo.Location = New System.Drawing.Point(570, 173)
        Me.submitTypeCombo.Name = "submitTypeCombo"
        Me.submitTypeCombo.Size = New System.Drawing.Size(210, 21)
        Me.submitTypeCombo.TabIndex = 22
        '
        'Label12
        '
        Me.Label12.Location = New System.Drawing.Point(410, 212)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(155, 20)
        Me.Label12.TabIndex = 23
        Me.Label12.Text = "Submit Start Date"
        '
        'submitStartDatePicker
        '
        Me.submitStartDatePicker.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.submitStartDatePicker.Location = New System.Drawing.Point(570, 209)
        Me.submitStartDatePicker.Name = "submitStartDatePicker"
        Me.submitStartDatePicker.Size = New System.Drawing.Size(210, 21)
        Me.submitStartDatePicker.TabIndex = 24
        '
        'Label13
        '
        Me.Label13.Location = New System.Drawing.Point(410, 248)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(155, 20)
        Me.Label13.TabIndex = 25
        Me.Label13.Text = "Product Name Language"
        '
        'productLanguageCombo
        '
        Me.productLanguageCombo.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.productLanguageCombo.Location = New System.Drawing.Point(570, 245)
        Me.productLanguageCombo.Name = "productLanguageCombo"
        Me.productLanguageCombo.Size = New System.Drawing.Size(210, 21)
        Me.productLanguageCombo.TabIndex = 26
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(410, 284)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(155, 20)
        Me.Label14.TabIndex = 27
        Me.Label14.Text = "Integration Status"
        '
        'statusValueLabel
        '
        Me.statusValueLabel.Location = New System.Drawing.Point(570, 281)
        Me.statusValueLabel.Name = "statusValueLabel"
        Me.statusValueLabel.Size = New System.Drawing.Size(210, 20)
        Me.statusValueLabel.TabIndex = 28
        Me.statusValueLabel.Text = "Not onboarded"
        '
        'savebtn
        '
        Me.savebtn.Location = New System.Drawing.Point(250, 335)
        Me.savebtn.Name = "savebtn"
        Me.savebtn.Size = New System.Drawing.Size(110, 34)
        Me.savebtn.TabIndex = 29
        Me.savebtn.Text = "Save"
        '
        'onboardbtn
        '
        Me.onboardbtn.Location = New System.Drawing.Point(370, 335)
        Me.onboardbtn.Name = "onboardbtn"
        Me.onboardbtn.Size = New System.Drawing.Size(110, 34)
        Me.onboardbtn.TabIndex = 30
        Me.onboardbtn.Text = "Onboard"
        '
        'exit_btn
        '
        Me.exit_btn.Location = New System.Drawing.Point(490, 335)
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.Size = New System.Drawing.Size(110, 34)
        Me.exit_btn.TabIndex = 31
        Me.exit_btn.Text = "Exit"
        '
        'zatcaIntegration
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(800, 390)
        Me.Controls.Add(Me.exit_btn)
        Me.Controls.Add(Me.onboardbtn)
        Me.Controls.Add(Me.savebtn)
        Me.Controls.Add(Me.statusValueLabel)
        Me.Controls.Add(Me.Label14)
        Me.Controls.Add(Me.productLanguageCombo)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.submitStartDatePicker)
        Me.Controls.Add(Me.Label12)
        Me.Controls.Add(Me.submitTypeCombo)
        Me.Controls.Add(Me.Label11)
        Me.Controls.Add(Me.otpTxt)
        Me.Controls.Add(Me.Label10)
        Me.Controls.Add(Me.invoiceTypeCombo)
        Me.Controls.Add(Me.Label9)
        Me.Controls.Add(Me.integrationTypeCombo)
        Me.Controls.Add(Me.Label8)
        Me.Controls.Add(Me.emailTxt)
        Me.Controls.Add(Me.Label7)
        Me.Controls.Add(Me.categoryTxt)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.streetTxt)
        Me.Controls.Add(Me.Label5)
        Me.Controls.Add(Me.unitTxt)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.commonNameTxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.tinTxt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.organizationTxt)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Headerlabel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "zatcaIntegration"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "ZATCA Integration"
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents organizationTxt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents tinTxt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents commonNameTxt As TextBox
    Friend WithEvents Label4 As Label
    Friend WithEvents unitTxt As TextBox
    Friend WithEvents Label5 As Label
    Friend WithEvents streetTxt As TextBox
    Friend WithEvents Label6 As Label
    Friend WithEvents categoryTxt As TextBox
    Friend WithEvents Label7 As Label
    Friend WithEvents emailTxt As TextBox
    Friend WithEvents Label8 As Label
    Friend WithEvents integrationTypeCombo As ComboBox
    Friend WithEvents Label9 As Label
    Friend WithEvents invoiceTypeCombo As ComboBox
    Friend WithEvents Label10 As Label
    Friend WithEvents otpTxt As TextBox
    Friend WithEvents Label11 As Label
    Friend WithEvents submitTypeCombo As ComboBox
    Friend WithEvents Label12 As Label
    Friend WithEvents submitStartDatePicker As DateTimePicker
    Friend WithEvents Label13 As Label
    Friend WithEvents productLanguageCombo As ComboBox
    Friend WithEvents Label14 As Label
    Friend WithEvents statusValueLabel As Label
    Friend WithEvents savebtn As Button
    Friend WithEvents onboardbtn As Button
    Friend WithEvents exit_btn As Button
End Class
