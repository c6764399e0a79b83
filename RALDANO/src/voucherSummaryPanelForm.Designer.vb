<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class voucherSummaryPanelForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(voucherSummaryPanelForm))
        Me.additional_summaryPanel = New System.Windows.Forms.TableLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TableLayoutPanel1 = New System.Windows.Forms.TableLayoutPanel()
        Me.productname_taxt = New System.Windows.Forms.Label()
        Me.TableLayoutPanel2 = New System.Windows.Forms.TableLayoutPanel()
        Me.item_total_label = New System.Windows.Forms.Label()
        Me.price_label = New System.Windows.Forms.Label()
        Me.qty_label = New System.Windows.Forms.Label()
        Me.Panel27 = New System.Windows.Forms.Panel()
        Me.total_label = New System.Windows.Forms.Label()
        Me.currencySymbol_pic = New System.Windows.Forms.PictureBox()
        Me.Panel28 = New System.Windows.Forms.Panel()
        Me.Label22 = New System.Windows.Forms.Label()
        Me.addional_Panel_sutotal_txt = New System.Windows.Forms.TextBox()
        Me.Label30 = New System.Windows.Forms.Label()
        Me.addional_Panel_vattext = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.addional_disc_from_net_txt = New System.Windows.Forms.TextBox()
        Me.additional_summaryPanel.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.TableLayoutPanel1.SuspendLayout()
        Me.TableLayoutPanel2.SuspendLayout()
        Me.Panel27.SuspendLayout()
        CType(Me.currencySymbol_pic, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel28.SuspendLayout()
        Me.SuspendLayout()
        '
        'additional_summaryPanel
        '
        resources.ApplyResources(Me.additional_summaryPanel, "additional_summaryPanel")
        Me.additional_summaryPanel.Controls.Add(Me.Panel2, 1, 0)
        Me.additional_summaryPanel.Controls.Add(Me.Panel27, 2, 0)
        Me.additional_summaryPanel.Controls.Add(Me.Panel28, 0, 0)
        Me.additional_summaryPanel.Name = "additional_summaryPanel"
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel2.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.TableLayoutPanel1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'TableLayoutPanel1
        '
        resources.ApplyResources(Me.TableLayoutPanel1, "TableLayoutPanel1")
        Me.TableLayoutPanel1.Controls.Add(Me.productname_taxt, 0, 0)
        Me.TableLayoutPanel1.Controls.Add(Me.TableLayoutPanel2, 0, 1)
        Me.TableLayoutPanel1.Name = "TableLayoutPanel1"
        '
        'productname_taxt
        '
        resources.ApplyResources(Me.productname_taxt, "productname_taxt")
        Me.productname_taxt.BackColor = System.Drawing.Color.CornflowerBlue
        Me.productname_taxt.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.productname_taxt.ForeColor = System.Drawing.Color.Black
        Me.productname_taxt.Name = "productname_taxt"
        '
        'TableLayoutPanel2
        '
        resources.ApplyResources(Me.TableLayoutPanel2, "TableLayoutPanel2")
        Me.TableLayoutPanel2.Controls.Add(Me.item_total_label, 2, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.price_label, 1, 0)
        Me.TableLayoutPanel2.Controls.Add(Me.qty_label, 0, 0)
        Me.TableLayoutPanel2.Name = "TableLayoutPanel2"
        '
        'item_total_label
        '
        resources.ApplyResources(Me.item_total_label, "item_total_label")
        Me.item_total_label.BackColor = System.Drawing.Color.CornflowerBlue
        Me.item_total_label.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.item_total_label.ForeColor = System.Drawing.Color.Black
        Me.item_total_label.Name = "item_total_label"
        '
        'price_label
        '
        resources.ApplyResources(Me.price_label, "price_label")
        Me.price_label.BackColor = System.Drawing.Color.CornflowerBlue
        Me.price_label.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.price_label.ForeColor = System.Drawing.Color.Black
        Me.price_label.Name = "price_label"
        '
        'qty_label
        '
        resources.ApplyResources(Me.qty_label, "qty_label")
        Me.qty_label.BackColor = System.Drawing.Color.CornflowerBlue
        Me.qty_label.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.qty_label.ForeColor = System.Drawing.Color.Black
        Me.qty_label.Name = "qty_label"
        '
        'Panel27
        '
        Me.Panel27.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel27.Controls.Add(Me.total_label)
        Me.Panel27.Controls.Add(Me.currencySymbol_pic)
        resources.ApplyResources(Me.Panel27, "Panel27")
        Me.Panel27.Name = "Panel27"
        '
        'total_label
        '
        resources.ApplyResources(Me.total_label, "total_label")
        Me.total_label.BackColor = System.Drawing.Color.CornflowerBlue
        Me.total_label.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.total_label.ForeColor = System.Drawing.Color.Black
        Me.total_label.Name = "total_label"
        '
        'currencySymbol_pic
        '
        resources.ApplyResources(Me.currencySymbol_pic, "currencySymbol_pic")
        Me.currencySymbol_pic.Image = My.Resources.Resources._64px_Saudi_Riyal_Symbol_svg
        Me.currencySymbol_pic.Name = "currencySymbol_pic"
        Me.currencySymbol_pic.TabStop = False
        '
        'Panel28
        '
        Me.Panel28.BackColor = System.Drawing.Color.CornflowerBlue
        Me.Panel28.Controls.Add(Me.Label22)
        Me.Panel28.Controls.Add(Me.addional_Panel_sutotal_txt)
        Me.Panel28.Controls.Add(Me.Label30)
        Me.Panel28.Controls.Add(Me.addional_Panel_vattext)
        Me.Panel28.Controls.Add(Me.Label10)
        Me.Panel28.Controls.Add(Me.addional_disc_from_net_txt)
        resources.ApplyResources(Me.Panel28, "Panel28")
        Me.Panel28.Name = "Panel28"
        '
        'Label22
        '
        resources.ApplyResources(Me.Label22, "Label22")
        Me.Label22.BackColor = System.Drawing.Color.Transparent
        Me.Label22.ForeColor = System.Drawing.Color.Black
        Me.Label22.Name = "Label22"
        '
        'addional_Panel_sutotal_txt
        '
        resources.ApplyResources(Me.addional_Panel_sutotal_txt, "addional_Panel_sutotal_txt")
        Me.addional_Panel_sutotal_txt.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.addional_Panel_sutotal_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.addional_Panel_sutotal_txt.ForeColor = System.Drawing.Color.Black
        Me.addional_Panel_sutotal_txt.Name = "addional_Panel_sutotal_txt"
        Me.addional_Panel_sutotal_txt.ReadOnly = True
        '
        'Label30
        '
        resources.ApplyResources(Me.Label30, "Label30")
        Me.Label30.BackColor = System.Drawing.Color.Transparent
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Name = "Label30"
        '
        'addional_Panel_vattext
        '
        resources.ApplyResources(Me.addional_Panel_vattext, "addional_Panel_vattext")
        Me.addional_Panel_vattext.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.addional_Panel_vattext.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.addional_Panel_vattext.ForeColor = System.Drawing.Color.Black
        Me.addional_Panel_vattext.Name = "addional_Panel_vattext"
        Me.addional_Panel_vattext.ReadOnly = True
        '
        'Label10
        '
        resources.ApplyResources(Me.Label10, "Label10")
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Name = "Label10"
        '
        'addional_disc_from_net_txt
        '
        resources.ApplyResources(Me.addional_disc_from_net_txt, "addional_disc_from_net_txt")
        Me.addional_disc_from_net_txt.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.addional_disc_from_net_txt.ForeColor = System.Drawing.Color.Black
        Me.addional_disc_from_net_txt.Name = "addional_disc_from_net_txt"
        '
        'voucherSummaryPanelForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.additional_summaryPanel)
        Me.Name = "voucherSummaryPanelForm"
        Me.additional_summaryPanel.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.TableLayoutPanel1.ResumeLayout(False)
        Me.TableLayoutPanel1.PerformLayout()
        Me.TableLayoutPanel2.ResumeLayout(False)
        Me.TableLayoutPanel2.PerformLayout()
        Me.Panel27.ResumeLayout(False)
        Me.Panel27.PerformLayout()
        CType(Me.currencySymbol_pic, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel28.ResumeLayout(False)
        Me.Panel28.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents additional_summaryPanel As TableLayoutPanel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents Panel1 As Panel
    Friend WithEvents TableLayoutPanel1 As TableLayoutPanel
    Friend WithEvents productname_taxt As Label
    Friend WithEvents TableLayoutPanel2 As TableLayoutPanel
    Friend WithEvents item_total_label As Label
    Friend WithEvents price_label As Label
    Friend WithEvents qty_label As Label
    Friend WithEvents Panel27 As Panel
    Friend WithEvents total_label As Label
    Friend WithEvents currencySymbol_pic As PictureBox
    Friend WithEvents Panel28 As Panel
    Friend WithEvents Label22 As Label
    Friend WithEvents addional_Panel_sutotal_txt As TextBox
    Friend WithEvents Label30 As Label
    Friend WithEvents addional_Panel_vattext As TextBox
    Friend WithEvents Label10 As Label
    Friend WithEvents addional_disc_from_net_txt As TextBox
End Class
