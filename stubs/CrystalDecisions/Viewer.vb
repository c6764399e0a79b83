' Stand-in for Crystal Reports' CrystalDecisions.Windows.Forms.CrystalReportViewer: a control that
' lists the report it is given (name, parameter values, formulas, selection formula, table logon)
' and shows the rows of every table bound to it, or of the table its selection formula names, one
' tab per table.
Imports System.Drawing
Imports System.Windows.Forms
Imports CrystalDecisions.CrystalReports.Engine

Namespace CrystalDecisions.Windows.Forms

    Public Class CrystalReportViewer
        Inherits UserControl

        Private ReadOnly _details As New TextBox()
        Private ReadOnly _tabs As New TabControl()
        Private _reportSource As Object
        Private _selectionFormula As String = ""

        Public Sub New()
            _details.Multiline = True
            _details.ReadOnly = True
            _details.ScrollBars = ScrollBars.Vertical
            _details.Dock = DockStyle.Top
            _details.Height = 140
            _details.Font = New Font(FontFamily.GenericMonospace, 9)
            _tabs.Dock = DockStyle.Fill
            Controls.Add(_tabs)
            Controls.Add(_details)
        End Sub

        ' A ReportDocument; the viewer shows it as soon as it is set.
        Public Property ReportSource As Object
            Get
                Return _reportSource
            End Get
            Set(value As Object)
                _reportSource = value
                ShowReport()
            End Set
        End Property

        ' When set, it takes the place of the report's own RecordSelectionFormula: the viewer gives it
        ' to the ReportDocument it next gets as ReportSource or refreshes, so that report's print and
        ' export carry the same filter.
        Public Property SelectionFormula As String
            Get
                Return _selectionFormula
            End Get
            Set(value As String)
                _selectionFormula = If(value, "")
            End Set
        End Property

        Public Property EnableDrillDown As Boolean = True

        Public Sub RefreshReport()
            ShowReport()
        End Sub

        Private Sub ShowReport()
            _tabs.TabPages.Clear()
            Dim doc = TryCast(_reportSource, ReportDocument)
            If doc Is Nothing Then
                _details.Text = ""
                Return
            End If
            If Not String.IsNullOrEmpty(_selectionFormula) Then doc.RecordSelectionFormula = _selectionFormula
            Dim details = ReportOutput.Details(doc, doc.RecordSelectionFormula)
            Dim tables = ReportOutput.ShownTables(doc, doc.RecordSelectionFormula, details)
            _details.Text = String.Join(vbCrLf, details.Select(Function(d) d(0) & ": " & d(1)))
            For Each t In tables
                Dim grid As New DataGridView() With {
                    .Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False,
                    .AllowUserToDeleteRows = False, .DataSource = t.Data}
                Dim page As New TabPage(t.Name & " (" & t.Data.Rows.Count & ")")
                page.Controls.Add(grid)
                _tabs.TabPages.Add(page)
            Next
        End Sub
    End Class

End Namespace
