<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Profit_rpt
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Profit_rpt))
        Me.fromdate = New System.Windows.Forms.DateTimePicker()
        Me.todate = New System.Windows.Forms.DateTimePicker()
        Me.searchBtn = New System.Windows.Forms.Button()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.vat_status = New System.Windows.Forms.Label()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.item_wise_rad = New System.Windows.Forms.RadioButton()
        Me.chartRadio = New System.Windows.Forms.RadioButton()
        Me.invoice_wise_rad = New System.Windows.Forms.RadioButton()
        Me.SuspendLayout()
        '
        'fromdate
        '
        Me.fromdate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.fromdate, "fromdate")
        Me.fromdate.Name = "fromdate"
        '
        'todate
        '
        Me.todate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        resources.ApplyResources(Me.todate, "todate")
        Me.todate.Name = "todate"
        '
        'searchBtn
        '
        Me.searchBtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.searchBtn, "searchBtn")
        Me.searchBtn.Name = "searchBtn"
        Me.searchBtn.UseVisualStyleBackColor = False
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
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
        'vat_status
        '
        resources.ApplyResources(Me.vat_status, "vat_status")
        Me.vat_status.Name = "vat_status"
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.Name = "Headerlabel"
        '
        'item_wise_rad
        '
        resources.ApplyResources(Me.item_wise_rad, "item_wise_rad")
        Me.item_wise_rad.Checked = True
        Me.item_wise_rad.Name = "item_wise_rad"
        Me.item_wise_rad.TabStop = True
        Me.item_wise_rad.UseVisualStyleBackColor = True
        '
        'chartRadio
        '
        resources.ApplyResources(Me.chartRadio, "chartRadio")
        Me.chartRadio.Name = "chartRadio"
        Me.chartRadio.TabStop = True
        Me.chartRadio.UseVisualStyleBackColor = True
        '
        'invoice_wise_rad
        '
        resources.ApplyResources(Me.invoice_wise_rad, "invoice_wise_rad")
        Me.invoice_wise_rad.Name = "invoice_wise_rad"
        Me.invoice_wise_rad.UseVisualStyleBackColor = True
        '
        'Profit_rpt
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.invoice_wise_rad)
        Me.Controls.Add(Me.chartRadio)
        Me.Controls.Add(Me.item_wise_rad)
        Me.Controls.Add(Me.searchBtn)
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.exitbtn)
        Me.Controls.Add(Me.vat_status)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.todate)
        Me.Controls.Add(Me.fromdate)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.Name = "Profit_rpt"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents fromdate As DateTimePicker
    Friend WithEvents todate As DateTimePicker
    Friend WithEvents searchBtn As Button
    Friend WithEvents exitbtn As Button
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
    Friend WithEvents vat_status As Label
    Friend WithEvents Headerlabel As Label
    Friend WithEvents item_wise_rad As RadioButton
    Friend WithEvents chartRadio As RadioButton
    Friend WithEvents invoice_wise_rad As RadioButton
End Class
