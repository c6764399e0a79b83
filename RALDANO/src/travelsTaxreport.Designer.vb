<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class travelsTaxreport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(travelsTaxreport))
        Me.printbtn3 = New System.Windows.Forms.Button()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.From = New System.Windows.Forms.Label()
        Me.todate1 = New System.Windows.Forms.DateTimePicker()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.fromdate1 = New System.Windows.Forms.DateTimePicker()
        Me.arabic_comp = New System.Windows.Forms.RadioButton()
        Me.vat_txt = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.english_comp = New System.Windows.Forms.RadioButton()
        Me.PrintPreviewDialog1 = New System.Windows.Forms.PrintPreviewDialog()
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument()
        Me.service_amt_txt = New System.Windows.Forms.TextBox()
        Me.previewbtn_old = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'printbtn3
        '
        Me.printbtn3.BackColor = System.Drawing.Color.DarkTurquoise
        Me.printbtn3.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.printbtn3, "printbtn3")
        Me.printbtn3.Name = "printbtn3"
        Me.printbtn3.UseVisualStyleBackColor = False
        '
        'Label18
        '
        resources.ApplyResources(Me.Label18, "Label18")
        Me.Label18.ForeColor = System.Drawing.Color.Black
        Me.Label18.Name = "Label18"
        '
        'From
        '
        resources.ApplyResources(Me.From, "From")
        Me.From.ForeColor = System.Drawing.Color.Black
        Me.From.Name = "From"
        '
        'todate1
        '
        Me.todate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate1, "todate1")
        Me.todate1.Name = "todate1"
        '
        'Label14
        '
        resources.ApplyResources(Me.Label14, "Label14")
        Me.Label14.Name = "Label14"
        '
        'fromdate1
        '
        Me.fromdate1.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate1, "fromdate1")
        Me.fromdate1.Name = "fromdate1"
        '
        'arabic_comp
        '
        resources.ApplyResources(Me.arabic_comp, "arabic_comp")
        Me.arabic_comp.Name = "arabic_comp"
        Me.arabic_comp.TabStop = True
        Me.arabic_comp.UseVisualStyleBackColor = True
        '
        'vat_txt
        '
        Me.vat_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.vat_txt, "vat_txt")
        Me.vat_txt.Name = "vat_txt"
        Me.vat_txt.ReadOnly = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.Name = "Label10"
        '
        'Label1
        '
        Me.Label1.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'english_comp
        '
        resources.ApplyResources(Me.english_comp, "english_comp")
        Me.english_comp.Name = "english_comp"
        Me.english_comp.TabStop = True
        Me.english_comp.UseVisualStyleBackColor = True
        '
        'PrintPreviewDialog1
        '
        resources.ApplyResources(Me.PrintPreviewDialog1, "PrintPreviewDialog1")
        Me.PrintPreviewDialog1.Document = Me.PrintDocument1
        Me.PrintPreviewDialog1.Name = "PrintPreviewDialog1"
        '
        'PrintDocument1
        '
        '
        'service_amt_txt
        '
        Me.service_amt_txt.BackColor = System.Drawing.Color.White
        resources.ApplyResources(Me.service_amt_txt, "service_amt_txt")
        Me.service_amt_txt.Name = "service_amt_txt"
        Me.service_amt_txt.ReadOnly = True
        '
        'previewbtn_old
        '
        Me.previewbtn_old.BackColor = System.Drawing.Color.DarkTurquoise
        Me.previewbtn_old.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.previewbtn_old, "previewbtn_old")
        Me.previewbtn_old.Name = "previewbtn_old"
        Me.previewbtn_old.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.vat_txt)
        Me.GroupBox2.Controls.Add(Me.service_amt_txt)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.Label14)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.exitbtn.FlatAppearance.BorderSize = 0
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'travelsTaxreport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.exitbtn)
        Me.Controls.Add(Me.printbtn3)
        Me.Controls.Add(Me.Label18)
        Me.Controls.Add(Me.From)
        Me.Controls.Add(Me.todate1)
        Me.Controls.Add(Me.fromdate1)
        Me.Controls.Add(Me.arabic_comp)
        Me.Controls.Add(Me.previewbtn_old)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.english_comp)
        Me.Controls.Add(Me.GroupBox2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "travelsTaxreport"
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents printbtn3 As Windows.Forms.Button
    Friend WithEvents Label18 As Windows.Forms.Label
    Friend WithEvents From As Windows.Forms.Label
    Friend WithEvents todate1 As Windows.Forms.DateTimePicker
    Friend WithEvents Label14 As Windows.Forms.Label
    Friend WithEvents fromdate1 As Windows.Forms.DateTimePicker
    Friend WithEvents arabic_comp As Windows.Forms.RadioButton
    Friend WithEvents vat_txt As Windows.Forms.TextBox
    Friend WithEvents Label10 As Windows.Forms.Label
    Friend WithEvents Label1 As Windows.Forms.Label
    Friend WithEvents english_comp As Windows.Forms.RadioButton
    Friend WithEvents PrintPreviewDialog1 As Windows.Forms.PrintPreviewDialog
    Friend WithEvents PrintDocument1 As Printing.PrintDocument
    Friend WithEvents service_amt_txt As Windows.Forms.TextBox
    Friend WithEvents previewbtn_old As Windows.Forms.Button
    Friend WithEvents GroupBox2 As Windows.Forms.GroupBox
    Friend WithEvents exitbtn As Windows.Forms.Button
End Class
