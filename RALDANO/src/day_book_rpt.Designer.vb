<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class day_book_rpt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(day_book_rpt))
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.Display_btn = New System.Windows.Forms.Button()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.exit_btn = New System.Windows.Forms.Button()
        Me.username = New System.Windows.Forms.ComboBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.RadioButton2 = New System.Windows.Forms.RadioButton()
        Me.fromtime_picker = New System.Windows.Forms.DateTimePicker()
        Me.totime_picker = New System.Windows.Forms.DateTimePicker()
        Me.detail_radio = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'todate
        '
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        '
        'Display_btn
        '
        Me.Display_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Display_btn, "Display_btn")
        Me.Display_btn.Name = "Display_btn"
        Me.Display_btn.UseVisualStyleBackColor = False
        '
        'fromdate
        '
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'exit_btn
        '
        Me.exit_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exit_btn, "exit_btn")
        Me.exit_btn.Name = "exit_btn"
        Me.exit_btn.UseVisualStyleBackColor = False
        '
        'username
        '
        Me.username.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.username.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.username.FormattingEnabled = True
        resources.ApplyResources(Me.username, "username")
        Me.username.Name = "username"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'RadioButton1
        '
        resources.ApplyResources(Me.RadioButton1, "RadioButton1")
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.UseVisualStyleBackColor = True
        '
        'RadioButton2
        '
        resources.ApplyResources(Me.RadioButton2, "RadioButton2")
        Me.RadioButton2.Name = "RadioButton2"
        Me.RadioButton2.TabStop = True
        Me.RadioButton2.UseVisualStyleBackColor = True
        '
        'fromtime_picker
        '
        Me.fromtime_picker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.fromtime_picker, "fromtime_picker")
        Me.fromtime_picker.Name = "fromtime_picker"
        '
        'totime_picker
        '
        Me.totime_picker.Format = System.Windows.Forms.DateTimePickerFormat.Time
        resources.ApplyResources(Me.totime_picker, "totime_picker")
        Me.totime_picker.Name = "totime_picker"
        '
        'detail_radio
        '
        resources.ApplyResources(Me.detail_radio, "detail_radio")
        Me.detail_radio.Name = "detail_radio"
        Me.detail_radio.TabStop = True
        Me.detail_radio.UseVisualStyleBackColor = True
        '
        'Label3
        '
        Me.Label3.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'day_book_rpt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Honeydew
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Display_btn)
        Me.Controls.Add(Me.detail_radio)
        Me.Controls.Add(Me.exit_btn)
        Me.Controls.Add(Me.totime_picker)
        Me.Controls.Add(Me.fromtime_picker)
        Me.Controls.Add(Me.RadioButton2)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.username)
        Me.Controls.Add(Me.Label6)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.todate)
        Me.Controls.Add(Me.fromdate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "day_book_rpt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents Display_btn As Button
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents exit_btn As Button
    Friend WithEvents username As ComboBox
    Friend WithEvents Label6 As Label
    Friend WithEvents RadioButton1 As RadioButton
    Friend WithEvents RadioButton2 As RadioButton
    Friend WithEvents fromtime_picker As DateTimePicker
    Friend WithEvents totime_picker As DateTimePicker
    Friend WithEvents detail_radio As RadioButton
    Friend WithEvents Label3 As Label
End Class
