<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class vehicleDetailForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(vehicleDetailForm))
        Me.Label1 = New System.Windows.Forms.Label()
        Me.istimara_txt = New System.Windows.Forms.TextBox()
        Me.records_Gridview = New System.Windows.Forms.DataGridView()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.exitBtn = New System.Windows.Forms.Button()
        Me.savebtn = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.vehicleNumber_txt = New System.Windows.Forms.TextBox()
        Me.client_combobox = New System.Windows.Forms.ComboBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.imgClearBtn = New System.Windows.Forms.Button()
        Me.browsebtn = New System.Windows.Forms.Button()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'istimara_txt
        '
        resources.ApplyResources(Me.istimara_txt, "istimara_txt")
        Me.istimara_txt.Name = "istimara_txt"
        '
        'records_Gridview
        '
        Me.records_Gridview.AllowUserToAddRows = False
        Me.records_Gridview.AllowUserToDeleteRows = False
        Me.records_Gridview.AllowUserToResizeColumns = False
        Me.records_Gridview.AllowUserToResizeRows = False
        Me.records_Gridview.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.records_Gridview.EditMode = System.Windows.Forms.DataGridViewEditMode.EditProgrammatically
        resources.ApplyResources(Me.records_Gridview, "records_Gridview")
        Me.records_Gridview.Name = "records_Gridview"
        Me.records_Gridview.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.exitBtn)
        Me.GroupBox1.Controls.Add(Me.savebtn)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'exitBtn
        '
        Me.exitBtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.exitBtn, "exitBtn")
        Me.exitBtn.Name = "exitBtn"
        Me.exitBtn.UseVisualStyleBackColor = False
        '
        'savebtn
        '
        Me.savebtn.BackColor = System.Drawing.Color.DarkTurquoise
        resources.ApplyResources(Me.savebtn, "savebtn")
        Me.savebtn.Name = "savebtn"
        Me.savebtn.UseVisualStyleBackColor = False
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'vehicleNumber_txt
        '
        resources.ApplyResources(Me.vehicleNumber_txt, "vehicleNumber_txt")
        Me.vehicleNumber_txt.Name = "vehicleNumber_txt"
        '
        'client_combobox
        '
        resources.ApplyResources(Me.client_combobox, "client_combobox")
        Me.client_combobox.AutoCompleteMode = System.Windows.Forms.AutoCompleteMode.SuggestAppend
        Me.client_combobox.AutoCompleteSource = System.Windows.Forms.AutoCompleteSource.ListItems
        Me.client_combobox.DropDownWidth = 500
        Me.client_combobox.FormattingEnabled = True
        Me.client_combobox.Name = "client_combobox"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'imgClearBtn
        '
        resources.ApplyResources(Me.imgClearBtn, "imgClearBtn")
        Me.imgClearBtn.Name = "imgClearBtn"
        Me.imgClearBtn.UseVisualStyleBackColor = True
        '
        'browsebtn
        '
        resources.ApplyResources(Me.browsebtn, "browsebtn")
        Me.browsebtn.Name = "browsebtn"
        Me.browsebtn.UseVisualStyleBackColor = True
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'vehicleDetailForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.imgClearBtn)
        Me.Controls.Add(Me.browsebtn)
        Me.Controls.Add(Me.PictureBox1)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.client_combobox)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.istimara_txt)
        Me.Controls.Add(Me.records_Gridview)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.vehicleNumber_txt)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "vehicleDetailForm"
        CType(Me.records_Gridview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents Label1 As Label
    Friend WithEvents istimara_txt As TextBox
    Friend WithEvents records_Gridview As DataGridView
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents exitBtn As Button
    Friend WithEvents savebtn As Button
    Friend WithEvents Label2 As Label
    Friend WithEvents vehicleNumber_txt As TextBox
    Friend WithEvents client_combobox As ComboBox
    Friend WithEvents Label3 As Label
    Friend WithEvents imgClearBtn As Button
    Friend WithEvents browsebtn As Button
    Friend WithEvents PictureBox1 As PictureBox
End Class
