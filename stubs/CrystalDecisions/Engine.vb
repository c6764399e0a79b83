' Stand-in for Crystal Reports' CrystalDecisions.CrystalReports.Engine namespace (ReportDocument and
' the collections it hands out). No .rpt layout is read: a report keeps what the program gives it
' (file name, parameter values, formulas, record selection, table logon, bound tables), and the
' viewer, PrintToPrinter and Export show exactly that, with the rows its selection formula names
' when no table is bound (see ReportOutput.vb and FormulaRows.vb).
Imports System.Data
Imports CrystalDecisions.Shared

Namespace CrystalDecisions.CrystalReports.Engine

    Public Class SCRCollection
        Implements IEnumerable

        Friend ReadOnly Items As New List(Of Object)

        Public ReadOnly Property Count As Integer
            Get
                Return Items.Count
            End Get
        End Property

        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items.ToArray().GetEnumerator()
        End Function
    End Class

    Public Class ParameterFieldDefinition
        Friend Sub New(name As String)
            ParameterFieldName = name
        End Sub

        Public ReadOnly Property ParameterFieldName As String

        Public ReadOnly Property Name As String
            Get
                Return ParameterFieldName
            End Get
        End Property

        ' The value last set; kind and type follow from it.
        Friend Property CurrentValue As Object

        Public ReadOnly Property ParameterValueKind As ParameterValueKind
            Get
                Dim v = CurrentValue
                If TypeOf v Is Boolean Then Return ParameterValueKind.BooleanParameter
                If TypeOf v Is Date Then Return If(CDate(v).TimeOfDay = TimeSpan.Zero, ParameterValueKind.DateParameter, ParameterValueKind.DateTimeParameter)
                If v IsNot Nothing AndAlso Not TypeOf v Is String AndAlso IsNumeric(v) Then Return ParameterValueKind.NumberParameter
                Return ParameterValueKind.StringParameter
            End Get
        End Property

        Public ReadOnly Property ValueType As FieldValueType
            Get
                Select Case ParameterValueKind
                    Case ParameterValueKind.BooleanParameter : Return FieldValueType.BooleanField
                    Case ParameterValueKind.DateParameter : Return FieldValueType.DateField
                    Case ParameterValueKind.DateTimeParameter : Return FieldValueType.DateTimeField
                    Case ParameterValueKind.NumberParameter : Return FieldValueType.NumberField
                    Case Else : Return FieldValueType.StringField
                End Select
            End Get
        End Property
    End Class

    ' Holds the parameters that have been set on the report, in the order first set.
    Public Class ParameterFieldDefinitions
        Inherits SCRCollection

        Friend Function Find(name As String) As ParameterFieldDefinition
            For Each p As ParameterFieldDefinition In Items
                If String.Equals(p.ParameterFieldName, name, StringComparison.OrdinalIgnoreCase) Then Return p
            Next
            Return Nothing
        End Function
    End Class

    Public Class FormulaFieldDefinition
        Friend Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public Property Text As String = ""
    End Class

    ' A formula asked for by name is kept from then on, with the text the program gives it.
    Public Class FormulaFieldDefinitions
        Inherits SCRCollection

        Default Public ReadOnly Property Item(name As String) As FormulaFieldDefinition
            Get
                For Each f As FormulaFieldDefinition In Items
                    If String.Equals(f.Name, name, StringComparison.OrdinalIgnoreCase) Then Return f
                Next
                Dim added As New FormulaFieldDefinition(name)
                Items.Add(added)
                Return added
            End Get
        End Property
    End Class

    Public Class DataDefinition
        Public ReadOnly Property ParameterFields As New ParameterFieldDefinitions()
        Public ReadOnly Property FormulaFields As New FormulaFieldDefinitions()
    End Class

    Public Class PrintOptions
        Public Property PrinterName As String = ""
    End Class

    Public Class Table
        Friend Sub New(name As String)
            Me.Name = name
        End Sub

        Public ReadOnly Property Name As String
        Public ReadOnly Property LogOnInfo As New TableLogOnInfo()
        Friend Property Data As DataTable

        Public Sub ApplyLogOnInfo(logOnInfo As TableLogOnInfo)
            Me.LogOnInfo.TableName = If(String.IsNullOrEmpty(logOnInfo.TableName), Name, logOnInfo.TableName)
            Me.LogOnInfo.ConnectionInfo = logOnInfo.ConnectionInfo
        End Sub

        Public Sub SetDataSource(source As DataTable)
            Data = source
        End Sub
    End Class

    Public Class Tables
        Inherits SCRCollection

        Default Public ReadOnly Property Item(name As String) As Table
            Get
                For Each t As Table In Items
                    If String.Equals(t.Name, name, StringComparison.OrdinalIgnoreCase) Then Return t
                Next
                Return Nothing
            End Get
        End Property
    End Class

    Public Class Database
        Public ReadOnly Property Tables As New Tables()
    End Class

    ' The subreports of a report: ReportDocuments of their own.
    Public Class Subreports
        Inherits SCRCollection
    End Class


    Public Class ReportDocument
        Implements IDisposable

        ' The file name asked for; a missing file is no error here, there is no layout to read.
        ' A loaded report has one table, named after the file, that stands for the layout's tables:
        ' it takes the table logon the program applies to each table of the report.
        Public ReadOnly Property FileName As String = ""
        Public ReadOnly Property DataDefinition As New DataDefinition()
        Public ReadOnly Property Database As New Database()
        Public ReadOnly Property Subreports As New Subreports()
        Public ReadOnly Property PrintOptions As New PrintOptions()
        Public ReadOnly Property ExportOptions As New ExportOptions()
        Public Property RecordSelectionFormula As String = ""

        Public ReadOnly Property IsLoaded As Boolean
            Get
                Return _FileName <> ""
            End Get
        End Property

        Public Sub Load(filename As String)
            _FileName = filename
            If Database.Tables.Count = 0 Then Database.Tables.Items.Add(New Table(IO.Path.GetFileNameWithoutExtension(ReportOutput.ReportName(Me))))
        End Sub

        Public Sub SetParameterValue(name As String, val As Object)
            Dim p = DataDefinition.ParameterFields.Find(name)
            If p Is Nothing Then
                p = New ParameterFieldDefinition(name)
                DataDefinition.ParameterFields.Items.Add(p)
            End If
            p.CurrentValue = val
        End Sub

        ' Each table of the DataSet is bound to the report table of the same name; a table the
        ' report does not have yet is added.
        Public Sub SetDataSource(dataSet As DataSet)
            For Each dt As DataTable In dataSet.Tables
                Dim t = Database.Tables(dt.TableName)
                If t Is Nothing Then
                    t = New Table(dt.TableName)
                    Database.Tables.Items.Add(t)
                End If
                t.SetDataSource(dt)
            Next
        End Sub

        ' Prints the report's content on PrintOptions.PrinterName (the default printer when empty).
        ' Page numbers start at 1; 0 and 0 print every page.
        Public Sub PrintToPrinter(nCopies As Integer, collated As Boolean, startPageN As Integer, endPageN As Integer)
            ReportOutput.Print(Me, nCopies, collated, startPageN, endPageN)
        End Sub

        ' Writes the report's content to the file in ExportOptions: PDF, or plain text.
        Public Sub Export()
            Dim dest = TryCast(ExportOptions.DestinationOptions, DiskFileDestinationOptions)
            If dest Is Nothing OrElse String.IsNullOrEmpty(dest.DiskFileName) Then
                Throw New InvalidOperationException("Export needs DiskFileDestinationOptions with a DiskFileName.")
            End If
            If ExportOptions.ExportFormatType = ExportFormatType.PortableDocFormat Then
                ReportOutput.WritePdf(Me, dest.DiskFileName)
            Else
                IO.File.WriteAllText(dest.DiskFileName, ReportOutput.PlainText(Me, RecordSelectionFormula), System.Text.Encoding.UTF8)
            End If
        End Sub

        ' Unloads the report: its file and the tables with their logons and data are let go.
        Public Sub Close()
            _FileName = ""
            Database.Tables.Items.Clear()
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
            Close()
        End Sub
    End Class

End Namespace
