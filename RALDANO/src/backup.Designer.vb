<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class backup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(backup))
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.backup_btn = New System.Windows.Forms.Button()
        Me.Browse_btn = New System.Windows.Forms.Button()
        Me.location_txt = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'backup_btn
        '
        Me.backup_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.backup_btn, "backup_btn")
        Me.backup_btn.Name = "backup_btn"
        Me.backup_btn.UseVisualStyleBackColor = False
        '
        'Browse_btn
        '
        Me.Browse_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.Browse_btn, "Browse_btn")
        Me.Browse_btn.Name = "Browse_btn"
        Me.Browse_btn.UseVisualStyleBackColor = False
        '
        'location_txt
        '
        resources.ApplyResources(Me.location_txt, "location_txt")
        Me.location_txt.Name = "location_txt"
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
        'backup
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.PowderBlue
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.location_txt)
        Me.Controls.Add(Me.exitbtn)
        Me.Controls.Add(Me.backup_btn)
        Me.Controls.Add(Me.Browse_btn)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "backup"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents exitbtn As Button
    Friend WithEvents backup_btn As Button
    Friend WithEvents Browse_btn As Button
    Friend WithEvents location_txt As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents Label2 As Label
End Class
