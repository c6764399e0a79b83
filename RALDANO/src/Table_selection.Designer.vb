Imports System.Windows.Forms

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class Table_selection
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Table_selection))
        Label18 = New System.Windows.Forms.Label()
        SuspendLayout()
        ' 
        ' Label18
        ' 
        Label18.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Label18, "Label18")
        Label18.ForeColor = System.Drawing.Color.LightCyan
        Label18.Name = "Label18"
        ' 
        ' Table_selection
        ' 
        resources.ApplyResources(Me, "$this")
        AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Controls.Add(Label18)
        FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Name = "Table_selection"
        ResumeLayout(False)
    End Sub
    Friend WithEvents Label18 As System.Windows.Forms.Label
End Class
