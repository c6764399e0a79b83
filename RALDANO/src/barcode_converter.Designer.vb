<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class barcode_converter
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(barcode_converter))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.oldBaseUnitBarcode_txt = New System.Windows.Forms.TextBox()
        Me.NewBaseUnitBarcode_txt = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.product_name_txt = New System.Windows.Forms.TextBox()
        Me.exitbtn = New System.Windows.Forms.Button()
        Me.merge_btn = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'oldBaseUnitBarcode_txt
        '
        Me.oldBaseUnitBarcode_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.oldBaseUnitBarcode_txt, "oldBaseUnitBarcode_txt")
        Me.oldBaseUnitBarcode_txt.Name = "oldBaseUnitBarcode_txt"
        '
        'NewBaseUnitBarcode_txt
        '
        Me.NewBaseUnitBarcode_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.NewBaseUnitBarcode_txt, "NewBaseUnitBarcode_txt")
        Me.NewBaseUnitBarcode_txt.Name = "NewBaseUnitBarcode_txt"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'product_name_txt
        '
        Me.product_name_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.product_name_txt, "product_name_txt")
        Me.product_name_txt.Name = "product_name_txt"
        '
        'exitbtn
        '
        Me.exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitbtn, "exitbtn")
        Me.exitbtn.Name = "exitbtn"
        Me.exitbtn.UseVisualStyleBackColor = False
        '
        'merge_btn
        '
        Me.merge_btn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.merge_btn, "merge_btn")
        Me.merge_btn.Name = "merge_btn"
        Me.merge_btn.UseVisualStyleBackColor = False
        '
        'barcode_converter
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.product_name_txt)
        Me.Controls.Add(Me.exitbtn)
        Me.Controls.Add(Me.merge_btn)
        Me.Controls.Add(Me.NewBaseUnitBarcode_txt)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.oldBaseUnitBarcode_txt)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "barcode_converter"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents oldBaseUnitBarcode_txt As TextBox
    Friend WithEvents NewBaseUnitBarcode_txt As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents Label3 As Label
    Friend WithEvents product_name_txt As TextBox
    Friend WithEvents exitbtn As Button
    Friend WithEvents merge_btn As Button
End Class
