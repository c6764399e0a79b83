' SQL Server stand-in: the contract between the TDS wire layer (Tds*.vb) and the engine that runs
' T-SQL on PostgreSQL (Engine*.vb). The wire layer decodes requests and encodes ResultItems; the engine
' never sees TDS bytes.

Public Interface ISqlEngine
    ' Opens a session on a database; throws SqlEngineException (e.g. 4060, "Cannot open database ...")
    ' when the database does not exist, as SQL Server refuses such a login.
    Function OpenSession(database As String, userName As String) As ISqlSession
End Interface

Public Interface ISqlSession
    Inherits IDisposable
    ReadOnly Property Database As String
    ' A SQL batch (SQLBatch packet) or the text of sp_executesql with its parameters.
    Function ExecuteBatch(sql As String, parameters As IList(Of SqlParam)) As IList(Of ResultItem)
    ' An RPC by procedure name (CommandType.StoredProcedure).
    Function ExecuteProc(name As String, parameters As IList(Of SqlParam)) As IList(Of ResultItem)
    Sub BeginTran()
    Sub CommitTran()
    Sub RollbackTran()
    ReadOnly Property InTransaction As Boolean
    ' Reset-connection status bit: clears session state (pool reuse).
    Sub Reset()
End Interface

Public Class SqlParam
    Public Name As String            ' with its @
    Public SqlTypeName As String     ' "int", "bigint", "nvarchar", "datetime", "date", "decimal", "bit", "float", "varbinary", ...
    Public Value As Object           ' DBNull.Value for NULL; Integer/Long/String/DateTime/Decimal/Boolean/Double/Byte()
    Public IsOutput As Boolean
End Class

Public Enum ResultKind
    ResultSet      ' Columns + Rows, RowCount = rows sent
    RowCount       ' a statement without rows (INSERT/UPDATE/DELETE...): RowCount = rows affected, -1 for none
    ErrorInfo      ' ErrorNumber, ErrorClass, ErrorMessage; the batch goes on or stops as SQL Server would
    Info           ' a PRINT/informational message
    ReturnStatus   ' ReturnValue of a procedure
    DatabaseChanged ' USE db: NewDatabase
End Enum

Public Class ResultColumn
    Public Name As String
    Public SqlType As String          ' SQL Server type name: int, bigint, smallint, tinyint, bit, decimal, numeric, money, float, real,
                                      ' nvarchar, varchar, nchar, char, ntext, text, datetime, smalldatetime, datetime2, date, time,
                                      ' varbinary, image, uniqueidentifier
    Public MaxLength As Integer = -1  ' characters for (n)varchar, bytes for varbinary; -1 = max
    Public Precision As Byte
    Public Scale As Byte
    Public Nullable As Boolean = True
End Class

Public Class ResultItem
    Public Kind As ResultKind
    Public Columns As New List(Of ResultColumn)
    Public Rows As New List(Of Object())   ' values as .NET objects matching SqlType; DBNull.Value for NULL
    Public RowCount As Long = -1
    Public ErrorNumber As Integer
    Public ErrorClass As Byte = 16
    Public ErrorState As Byte = 1
    Public ErrorMessage As String
    Public ReturnValue As Integer
    Public NewDatabase As String
End Class

Public Class SqlEngineException
    Inherits Exception
    Public ReadOnly Number As Integer
    Public ReadOnly ErrorClass As Byte
    Public Sub New(number As Integer, message As String, Optional errorClass As Byte = 16)
        MyBase.New(message)
        Me.Number = number
        Me.ErrorClass = errorClass
    End Sub
End Class
