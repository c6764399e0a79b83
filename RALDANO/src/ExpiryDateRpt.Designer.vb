<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ExpiryDateRpt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ExpiryDateRpt))
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.searchBtn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.productnametxt = New System.Windows.Forms.TextBox()
        Me.barcodetxt = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.sevendaysRad = New System.Windows.Forms.RadioButton()
        Me.fifteendaysRad = New System.Windows.Forms.RadioButton()
        Me.thirtydaysRad = New System.Windows.Forms.RadioButton()
        Me.expiredRad = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.Name = "Headerlabel"
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'searchBtn
        '
        Me.searchBtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.searchBtn, "searchBtn")
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'todate
        '
        Me.todate.Checked = False
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        Me.todate.ShowCheckBox = True
        '
        'fromdate
        '
        Me.fromdate.Checked = False
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        Me.fromdate.ShowCheckBox = True
        '
        'productnametxt
        '
        Me.productnametxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.productnametxt, "productnametxt")
        Me.productnametxt.Name = "productnametxt"
        '
        'barcodetxt
        '
        Me.barcodetxt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.barcodetxt, "barcodetxt")
        Me.barcodetxt.Name = "barcodetxt"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'sevendaysRad
        '
        resources.ApplyResources(Me.sevendaysRad, "sevendaysRad")
        Me.sevendaysRad.Name = "sevendaysRad"
        Me.sevendaysRad.TabStop = True
        Me.sevendaysRad.UseVisualStyleBackColor = True
        '
        'fifteendaysRad
        '
        resources.ApplyResources(Me.fifteendaysRad, "fifteendaysRad")
        Me.fifteendaysRad.Name = "fifteendaysRad"
        Me.fifteendaysRad.TabStop = True
        Me.fifteendaysRad.UseVisualStyleBackColor = True
        '
        'thirtydaysRad
        '
        resources.ApplyResources(Me.thirtydaysRad, "thirtydaysRad")
        Me.thirtydaysRad.Name = "thirtydaysRad"
        Me.thirtydaysRad.TabStop = True
        Me.thirtydaysRad.UseVisualStyleBackColor = True
        '
        'expiredRad
        '
        resources.ApplyResources(Me.expiredRad, "expiredRad")
        Me.expiredRad.Name = "expiredRad"
        Me.expiredRad.TabStop = True
        Me.expiredRad.UseVisualStyleBackColor = True
        '
        'ExpiryDateRpt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.expiredRad)
        Me.Controls.Add(Me.thirtydaysRad)
        Me.Controls.Add(Me.fifteendaysRad)
        Me.Controls.Add(Me.sevendaysRad)
        Me.Controls.Add(Me.productnametxt)
        Me.Controls.Add(Me.barcodetxt)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.exitbtn)
        Me.Controls.Add(Me.searchBtn)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.todate)
        Me.Controls.Add(Me.fromdate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "ExpiryDateRpt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Headerlabel As Label
    Friend WithEvents exitbtn As Button
    Friend WithEvents searchBtn As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents Label1 As Label
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents productnametxt As TextBox
    Friend WithEvents barcodetxt As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents sevendaysRad As RadioButton
    Friend WithEvents fifteendaysRad As RadioButton
    Friend WithEvents thirtydaysRad As RadioButton
    Friend WithEvents expiredRad As RadioButton
End Class
