<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ButtonViewForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ButtonViewForm))
        Me.mainTableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.TableLayoutPanel4 = New System.Windows.Forms.TableLayoutPanel()
        Me.itemPanel = New Guna.UI.WinForms.GunaLinePanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Exitbtn = New System.Windows.Forms.Button()
        Me.SideButtonFlowLayoutPanel = New System.Windows.Forms.FlowLayoutPanel()
        Me.mainTableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.TableLayoutPanel4.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'mainTableLayoutPanel1
        '
        resources.ApplyResources(Me.mainTableLayoutPanel1, "mainTableLayoutPanel1")
        Me.mainTableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 1, 0)
        Me.mainTableLayoutPanel1.Controls.Add(Me.SideButtonFlowLayoutPanel, 0, 0)
        Me.mainTableLayoutPanel1.Name = "mainTableLayoutPanel1"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.TableLayoutPanel4, 0, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.Panel1, 0, 1)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'TableLayoutPanel4
        '
        resources.ApplyResources(Me.TableLayoutPanel4, "TableLayoutPanel4")
        Me.TableLayoutPanel4.Controls.Add(Me.itemPanel, 0, 0)
        Me.TableLayoutPanel4.Name = "TableLayoutPanel4"
        '
        'itemPanel
        '
        resources.ApplyResources(Me.itemPanel, "itemPanel")
        Me.itemPanel.BackColor = System.Drawing.Color.Transparent
        Me.itemPanel.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.itemPanel.LineColor = System.Drawing.Color.Transparent
        Me.itemPanel.LineRight = 1
        Me.itemPanel.LineStyle = System.Windows.Forms.BorderStyle.None
        Me.itemPanel.Name = "itemPanel"
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.Exitbtn)
        Me.Panel1.Name = "Panel1"
        '
        'Exitbtn
        '
        resources.ApplyResources(Me.Exitbtn, "Exitbtn")
        Me.Exitbtn.BackColor = System.Drawing.Color.DarkTurquoise
        Me.Exitbtn.Name = "Exitbtn"
        Me.Exitbtn.UseVisualStyleBackColor = False
        '
        'SideButtonFlowLayoutPanel
        '
        resources.ApplyResources(Me.SideButtonFlowLayoutPanel, "SideButtonFlowLayoutPanel")
        Me.SideButtonFlowLayoutPanel.Name = "SideButtonFlowLayoutPanel"
        '
        'ButtonViewForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.mainTableLayoutPanel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "ButtonViewForm"
        Me.mainTableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel4.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents mainTableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents TableLayoutPanel4 As TableLayoutPanel
    Friend WithEvents itemPanel As Guna.UI.WinForms.GunaLinePanel
    Friend WithEvents SideButtonFlowLayoutPanel As FlowLayoutPanel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents Exitbtn As Button
End Class
