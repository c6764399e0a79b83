<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class shiftDuty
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(shiftDuty))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.noneRad = New System.Windows.Forms.RadioButton()
        Me.salesblockRad = New System.Windows.Forms.RadioButton()
        Me.loginblockRad = New System.Windows.Forms.RadioButton()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.user_comp = New System.Windows.Forms.ComboBox()
        Me.GunaLabel10 = New Guna.UI.WinForms.GunaLabel()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.saveBtn = New Guna.UI.WinForms.GunaButton()
        Me.exitbtn = New Guna.UI.WinForms.GunaButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.sundaytotime = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.sundayfromtime = New System.Windows.Forms.DateTimePicker()
        Me.Panel3 = New System.Windows.Forms.Panel()
        Me.mondaytotime = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.mondayfromtime = New System.Windows.Forms.DateTimePicker()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.tuesdaytotime = New System.Windows.Forms.DateTimePicker()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.tuesdayfromtime = New System.Windows.Forms.DateTimePicker()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.wednesdaytotime = New System.Windows.Forms.DateTimePicker()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.wednesdayfromtime = New System.Windows.Forms.DateTimePicker()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.thursdaytotime = New System.Windows.Forms.DateTimePicker()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.thursdayfromtime = New System.Windows.Forms.DateTimePicker()
        Me.Panel8 = New System.Windows.Forms.Panel()
        Me.fridaytotime = New System.Windows.Forms.DateTimePicker()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.fridayfromtime = New System.Windows.Forms.DateTimePicker()
        Me.Panel9 = New System.Windows.Forms.Panel()
        Me.saturdaytotime = New System.Windows.Forms.DateTimePicker()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.saturdayfromtime = New System.Windows.Forms.DateTimePicker()
        Me.Panel2.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.Panel9.SuspendLayout()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.ForeColor = System.Drawing.Color.White
        Me.Headerlabel.Name = "Headerlabel"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.noneRad)
        Me.Panel2.Controls.Add(Me.salesblockRad)
        Me.Panel2.Controls.Add(Me.loginblockRad)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Controls.Add(Me.user_comp)
        Me.Panel2.Controls.Add(Me.GunaLabel10)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'noneRad
        '
        resources.ApplyResources(Me.noneRad, "noneRad")
        Me.noneRad.Checked = True
        Me.noneRad.Name = "noneRad"
        Me.noneRad.TabStop = True
        Me.noneRad.UseVisualStyleBackColor = True
        '
        'salesblockRad
        '
        resources.ApplyResources(Me.salesblockRad, "salesblockRad")
        Me.salesblockRad.Name = "salesblockRad"
        Me.salesblockRad.UseVisualStyleBackColor = True
        '
        'loginblockRad
        '
        resources.ApplyResources(Me.loginblockRad, "loginblockRad")
        Me.loginblockRad.Name = "loginblockRad"
        Me.loginblockRad.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.BackColor = System.Drawing.Color.Transparent
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Name = "Label3"
        '
        'user_comp
        '
        Me.user_comp.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.user_comp.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.user_comp.FormattingEnabled = True
        resources.ApplyResources(Me.user_comp, "user_comp")
        Me.user_comp.Name = "user_comp"
        '
        'GunaLabel10
        '
        resources.ApplyResources(Me.GunaLabel10, "GunaLabel10")
        Me.GunaLabel10.ForeColor = System.Drawing.Color.Black
        Me.GunaLabel10.Name = "GunaLabel10"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.BackColor = System.Drawing.Color.Transparent
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.BackColor = System.Drawing.Color.Transparent
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Name = "Label5"
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.saveBtn)
        Me.Panel4.Controls.Add(Me.exitbtn)
        resources.ApplyResources(Me.Panel4, "Panel4")
        Me.Panel4.Name = "Panel4"
        '
        'saveBtn
        '
        resources.ApplyResources(Me.saveBtn, "saveBtn")
        Me.saveBtn.AnimationHoverSpeed = 0.07!
        Me.saveBtn.AnimationSpeed = 0.03!
        Me.saveBtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saveBtn.BorderColor = System.Drawing.Color.Black
        Me.saveBtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.saveBtn.FocusedColor = System.Drawing.Color.Empty
        Me.saveBtn.ForeColor = System.Drawing.Color.White
        Me.saveBtn.Image = Nothing
        Me.saveBtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.saveBtn.Name = "saveBtn"
        Me.saveBtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.saveBtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.saveBtn.OnHoverForeColor = System.Drawing.Color.White
        Me.saveBtn.OnHoverImage = Nothing
        Me.saveBtn.OnPressedColor = System.Drawing.Color.Black
        Me.saveBtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'exitbtn
        '
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.AnimationHoverSpeed = 0.07!
        Me.exitbtn.AnimationSpeed = 0.03!
        Me.exitbtn.BaseColor = System.Drawing.Color.FromArgb(CType(CType(100, Byte), Integer), CType(CType(88, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitbtn.BorderColor = System.Drawing.Color.Black
        Me.exitbtn.DialogResult = System.Windows.Forms.DialogResult.None
        Me.exitbtn.FocusedColor = System.Drawing.Color.Empty
        Me.exitbtn.ForeColor = System.Drawing.Color.White
        Me.exitbtn.Image = Nothing
        Me.exitbtn.ImageSize = New System.Drawing.Size(20, 20)
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.OnHoverBaseColor = System.Drawing.Color.FromArgb(CType(CType(151, Byte), Integer), CType(CType(143, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.exitbtn.OnHoverBorderColor = System.Drawing.Color.Black
        Me.exitbtn.OnHoverForeColor = System.Drawing.Color.White
        Me.exitbtn.OnHoverImage = Nothing
        Me.exitbtn.OnPressedColor = System.Drawing.Color.Black
        Me.exitbtn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.sundaytotime)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Controls.Add(Me.sundayfromtime)
        Me.Panel1.Controls.Add(Me.Label5)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'sundaytotime
        '
        resources.ApplyResources(Me.sundaytotime, "sundaytotime")
        Me.sundaytotime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.sundaytotime.Name = "sundaytotime"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.BackColor = System.Drawing.Color.Transparent
        Me.Label1.ForeColor = System.Drawing.Color.Black
        Me.Label1.Name = "Label1"
        '
        'sundayfromtime
        '
        resources.ApplyResources(Me.sundayfromtime, "sundayfromtime")
        Me.sundayfromtime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.sundayfromtime.Name = "sundayfromtime"
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.mondaytotime)
        Me.Panel3.Controls.Add(Me.Label2)
        Me.Panel3.Controls.Add(Me.mondayfromtime)
        resources.ApplyResources(Me.Panel3, "Panel3")
        Me.Panel3.Name = "Panel3"
        '
        'mondaytotime
        '
        resources.ApplyResources(Me.mondaytotime, "mondaytotime")
        Me.mondaytotime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.mondaytotime.Name = "mondaytotime"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.BackColor = System.Drawing.Color.Transparent
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Name = "Label2"
        '
        'mondayfromtime
        '
        resources.ApplyResources(Me.mondayfromtime, "mondayfromtime")
        Me.mondayfromtime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.mondayfromtime.Name = "mondayfromtime"
        '
        'Panel5
        '
        Me.Panel5.Controls.Add(Me.tuesdaytotime)
        Me.Panel5.Controls.Add(Me.Label7)
        Me.Panel5.Controls.Add(Me.tuesdayfromtime)
        resources.ApplyResources(Me.Panel5, "Panel5")
        Me.Panel5.Name = "Panel5"
        '
        'tuesdaytotime
        '
        resources.ApplyResources(Me.tuesdaytotime, "tuesdaytotime")
        Me.tuesdaytotime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.tuesdaytotime.Name = "tuesdaytotime"
        '
        'Label7
        '
        resources.ApplyResources(Me.Label7, "Label7")
        Me.Label7.BackColor = System.Drawing.Color.Transparent
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Name = "Label7"
        '
        'tuesdayfromtime
        '
        resources.ApplyResources(Me.tuesdayfromtime, "tuesdayfromtime")
        Me.tuesdayfromtime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.tuesdayfromtime.Name = "tuesdayfromtime"
        '
        'Panel6
        '
        Me.Panel6.Controls.Add(Me.wednesdaytotime)
        Me.Panel6.Controls.Add(Me.Label10)
        Me.Panel6.Controls.Add(Me.wednesdayfromtime)
        resources.ApplyResources(Me.Panel6, "Panel6")
        Me.Panel6.Name = "Panel6"
        '
        'wednesdaytotime
        '
        resources.ApplyResources(Me.wednesdaytotime, "wednesdaytotime")
        Me.wednesdaytotime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.wednesdaytotime.Name = "wednesdaytotime"
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'wednesdayfromtime
        '
        resources.ApplyResources(Me.wednesdayfromtime, "wednesdayfromtime")
        Me.wednesdayfromtime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.wednesdayfromtime.Name = "wednesdayfromtime"
        '
        'Panel7
        '
        Me.Panel7.Controls.Add(Me.thursdaytotime)
        Me.Panel7.Controls.Add(Me.Label13)
        Me.Panel7.Controls.Add(Me.thursdayfromtime)
        resources.ApplyResources(Me.Panel7, "Panel7")
        Me.Panel7.Name = "Panel7"
        '
        'thursdaytotime
        '
        resources.ApplyResources(Me.thursdaytotime, "thursdaytotime")
        Me.thursdaytotime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.thursdaytotime.Name = "thursdaytotime"
        '
        'Label13
        '
        resources.ApplyResources(Me.Label13, "Label13")
        Me.Label13.BackColor = System.Drawing.Color.Transparent
        Me.Label13.ForeColor = System.Drawing.Color.Black
        Me.Label13.Name = "Label13"
        '
        'thursdayfromtime
        '
        resources.ApplyResources(Me.thursdayfromtime, "thursdayfromtime")
        Me.thursdayfromtime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.thursdayfromtime.Name = "thursdayfromtime"
        '
        'Panel8
        '
        Me.Panel8.Controls.Add(Me.fridaytotime)
        Me.Panel8.Controls.Add(Me.Label16)
        Me.Panel8.Controls.Add(Me.fridayfromtime)
        resources.ApplyResources(Me.Panel8, "Panel8")
        Me.Panel8.Name = "Panel8"
        '
        'fridaytotime
        '
        resources.ApplyResources(Me.fridaytotime, "fridaytotime")
        Me.fridaytotime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.fridaytotime.Name = "fridaytotime"
        '
        'Label16
        '
        resources.ApplyResources(Me.Label16, "Label16")
        Me.Label16.BackColor = System.Drawing.Color.Transparent
        Me.Label16.ForeColor = System.Drawing.Color.Black
        Me.Label16.Name = "Label16"
        '
        'fridayfromtime
        '
        resources.ApplyResources(Me.fridayfromtime, "fridayfromtime")
        Me.fridayfromtime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.fridayfromtime.Name = "fridayfromtime"
        '
        'Panel9
        '
        Me.Panel9.Controls.Add(Me.saturdaytotime)
        Me.Panel9.Controls.Add(Me.Label19)
        Me.Panel9.Controls.Add(Me.saturdayfromtime)
        resources.ApplyResources(Me.Panel9, "Panel9")
        Me.Panel9.Name = "Panel9"
        '
        'saturdaytotime
        '
        resources.ApplyResources(Me.saturdaytotime, "saturdaytotime")
        Me.saturdaytotime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.saturdaytotime.Name = "saturdaytotime"
        '
        'Label19
        '
        resources.ApplyResources(Me.Label19, "Label19")
        Me.Label19.BackColor = System.Drawing.Color.Transparent
        Me.Label19.ForeColor = System.Drawing.Color.Black
        Me.Label19.Name = "Label19"
        '
        'saturdayfromtime
        '
        resources.ApplyResources(Me.saturdayfromtime, "saturdayfromtime")
        Me.saturdayfromtime.Format = System.Windows.Forms.DateTimePickerFormat.Time
        Me.saturdayfromtime.Name = "saturdayfromtime"
        '
        'shiftDuty
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Panel9)
        Me.Controls.Add(Me.Panel8)
        Me.Controls.Add(Me.Panel7)
        Me.Controls.Add(Me.Panel6)
        Me.Controls.Add(Me.Panel5)
        Me.Controls.Add(Me.Panel3)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel4)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Headerlabel)
        Me.Name = "shiftDuty"
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.Panel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.Panel3.ResumeLayout(False)
        Me.Panel3.PerformLayout()
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        Me.Panel8.ResumeLayout(False)
        Me.Panel8.PerformLayout()
        Me.Panel9.ResumeLayout(False)
        Me.Panel9.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents user_comp As ComboBox
    Friend WithEvents GunaLabel10 As Guna.UI.WinForms.GunaLabel
    Friend WithEvents Label6 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents Panel4 As Panel
    Friend WithEvents saveBtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents exitbtn As Guna.UI.WinForms.GunaButton
    Friend WithEvents Panel1 As Panel
    Friend WithEvents sundaytotime As DateTimePicker
    Friend WithEvents Label1 As Label
    Friend WithEvents sundayfromtime As DateTimePicker
    Friend WithEvents Panel3 As Panel
    Friend WithEvents mondaytotime As DateTimePicker
    Friend WithEvents Label2 As Label
    Friend WithEvents mondayfromtime As DateTimePicker
    Friend WithEvents Panel5 As Panel
    Friend WithEvents tuesdaytotime As DateTimePicker
    Friend WithEvents Label7 As Label
    Friend WithEvents tuesdayfromtime As DateTimePicker
    Friend WithEvents Panel6 As Panel
    Friend WithEvents wednesdaytotime As DateTimePicker
    Friend WithEvents Label10 As Label
    Friend WithEvents wednesdayfromtime As DateTimePicker
    Friend WithEvents Panel7 As Panel
    Friend WithEvents thursdaytotime As DateTimePicker
    Friend WithEvents Label13 As Label
    Friend WithEvents thursdayfromtime As DateTimePicker
    Friend WithEvents Panel8 As Panel
    Friend WithEvents fridaytotime As DateTimePicker
    Friend WithEvents Label16 As Label
    Friend WithEvents fridayfromtime As DateTimePicker
    Friend WithEvents Panel9 As Panel
    Friend WithEvents saturdaytotime As DateTimePicker
    Friend WithEvents Label19 As Label
    Friend WithEvents saturdayfromtime As DateTimePicker
    Friend WithEvents Label3 As Label
    Friend WithEvents noneRad As RadioButton
    Friend WithEvents salesblockRad As RadioButton
    Friend WithEvents loginblockRad As RadioButton
End Class
