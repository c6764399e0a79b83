<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Security_master
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Security_master))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GROUP_NAME = New System.Windows.Forms.ComboBox()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.ScreenName = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Deny = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Read = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Modify = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.Full = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.EXITBTN = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Headerlabel = New System.Windows.Forms.Label()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GROUP_NAME
        '
        Me.GROUP_NAME.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.GROUP_NAME.FormattingEnabled = True
        resources.ApplyResources(Me.GROUP_NAME, "GROUP_NAME")
        Me.GROUP_NAME.Items.AddRange(New Object() {resources.GetString("GROUP_NAME.Items"), resources.GetString("GROUP_NAME.Items1"), resources.GetString("GROUP_NAME.Items2")})
        Me.GROUP_NAME.Name = "GROUP_NAME"
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.records_Gridview.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.ScreenName, Me.Deny, Me.Read, Me.Modify, Me.Full})
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'ScreenName
        '
        Me.ScreenName.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.Fill
        resources.ApplyResources(Me.ScreenName, "ScreenName")
        Me.ScreenName.Name = "ScreenName"
        '
        'Deny
        '
        resources.ApplyResources(Me.Deny, "Deny")
        Me.Deny.Name = "Deny"
        '
        'Read
        '
        resources.ApplyResources(Me.Read, "Read")
        Me.Read.Name = "Read"
        '
        'Modify
        '
        resources.ApplyResources(Me.Modify, "Modify")
        Me.Modify.Name = "Modify"
        '
        'Full
        '
        resources.ApplyResources(Me.Full, "Full")
        Me.Full.Name = "Full"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.EXITBTN)
        Me.GroupBox1.Controls.Add(Me.savebtn)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'EXITBTN
        '
        Me.EXITBTN.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.EXITBTN, "EXITBTN")
        Me.EXITBTN.Name = "EXITBTN"
        Me.EXITBTN.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'Headerlabel
        '
        Me.Headerlabel.BackColor = System.Drawing.Color.MediumTurquoise
        resources.ApplyResources(Me.Headerlabel, "Headerlabel")
        Me.Headerlabel.Name = "Headerlabel"
        '
        'Security_master
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.MintCream
        Me.Controls.Add(Me.Headerlabel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GROUP_NAME)
        Me.Controls.Add(Me.Label1)
        Me.Name = "Security_master"
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GROUP_NAME As System.Windows.Forms.ComboBox
    Friend WithEvents records_Gridview As System.Windows.Forms.DataGridView
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ScreenName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Deny As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Read As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Modify As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Full As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents EXITBTN As System.Windows.Forms.Button
    Friend WithEvents savebtn As System.Windows.Forms.Button
    Friend WithEvents Headerlabel As Label
End Class
