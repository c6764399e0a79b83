''' <summary>
''' Report window: the callers set CrystalReportViewer1.ReportSource (and SelectionFormula) and
''' show the form.
''' </summary>
Public Class report

End Class
