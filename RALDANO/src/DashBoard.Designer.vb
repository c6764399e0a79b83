<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DashBoard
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
        Me.topPanel = New System.Windows.Forms.Panel()
        Me.Headerlabel = New System.Windows.Forms.Label()
        Me.refreshbtn = New System.Windows.Forms.Button()
        Me.kpiPanel = New System.Windows.Forms.Panel()
        Me.lblRecent = New System.Windows.Forms.Label()
        Me.recent_Gridview = New System.Windows.Forms.DataGridView()
        Me.topPanel.SuspendLayout()
        CType(Me.recent_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'topPanel
        '
        Me.topPanel.Controls.Add(Me.Headerlabel)
        Me.topPanel.Controls.Add(Me.refreshbtn)
        Me.topPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.topPanel.Location = New System.Drawing.Point(0, 0)
        Me.topPanel.Name = "topPanel"
        Me.topPanel.Size = New System.Drawing.Size(1000, 42)
        Me.topPanel.TabIndex = 0
        '
        'Headerlabel
        '
        Me.Headerlabel.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Headerlabel.Location = New System.Drawing.Point(0, 0)
        Me.Headerlabel.Name = "Headerlabel"
        Me.Headerlabel.Size = New System.Drawing.Size(880, 42)
        Me.Headerlabel.TabIndex = 0
        Me.Headerlabel.Text = "Dashboard"
        Me.Headerlabel.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'refreshbtn
        '
        Me.refreshbtn.Dock = System.Windows.Forms.DockStyle.Right
        Me.refreshbtn.Location = New System.Drawing.Point(880, 0)
        Me.refreshbtn.Name = "refreshbtn"
        Me.refreshbtn.Size = New System.Drawing.Size(120, 42)
        Me.refreshbtn.TabIndex = 1
        Me.refreshbtn.Text = "Refresh"
        '
        'kpiPanel
        '
        Me.kpiPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.kpiPanel.Location = New System.Drawing.Point(0, 42)
        Me.kpiPanel.Name = "kpiPanel"
        Me.kpiPanel.Size = New System.Drawing.Size(1000, 230)
        Me.kpiPanel.TabIndex = 1
        '
        'lblRecent
        '
        Me.lblRecent.Dock = System.Windows.Forms.DockStyle.Top
        Me.lblRecent.Font = New System.Drawing.Font("Segoe UI", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblRecent.Location = New System.Drawing.Point(0, 272)
        Me.lblRecent.Name = "lblRecent"
        Me.lblRecent.Padding = New System.Windows.Forms.Padding(6, 0, 0, 0)
        Me.lblRecent.Size = New System.Drawing.Size(1000, 30)
        Me.lblRecent.TabIndex = 2
        Me.lblRecent.Text = "Latest Sales Invoices"
        Me.lblRecent.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'recent_Gridview
        '
        Me.recent_Gridview.AllowUserToAddRows = False
        Me.recent_Gridview.AllowUserToDeleteRows = False
        Me.recent_Gridview.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.recent_Gridview.Dock = System.Windows.Forms.DockStyle.Fill
        Me.recent_Gridview.Location = New System.Drawing.Point(0, 302)
        Me.recent_Gridview.Name = "recent_Gridview"
        Me.recent_Gridview.ReadOnly = True
        Me.recent_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.recent_Gridview.Size = New System.Drawing.Size(1000, 298)
        Me.recent_Gridview.TabIndex = 3
        '
        'DashBoard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1000, 600)
        Me.Controls.Add(Me.recent_Gridview)
        Me.Controls.Add(Me.lblRecent)
        Me.Controls.Add(Me.kpiPanel)
        Me.Controls.Add(Me.topPanel)
        Me.Name = "DashBoard"
        Me.Text = "Dashboard"
        Me.topPanel.ResumeLayout(False)
        CType(Me.recent_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents topPanel As Panel
    Friend WithEvents Headerlabel As Label
    Friend WithEvents refreshbtn As Button
    Friend WithEvents kpiPanel As Panel
    Friend WithEvents lblRecent As Label
    Friend WithEvents recent_Gridview As DataGridView
End Class
