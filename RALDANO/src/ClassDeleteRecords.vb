Imports CrystalDecisions.CrystalReports.Engine

''' <summary>
''' Class for deleting records from database tables
''' </summary>
Public Class ClassDeleteRecords
    ''' <summary>
    ''' TableHasColumn and DelData share obj.cmd, so each query clears and rebuilds its parameters
    ''' before use.
    ''' </summary>
    Private ReadOnly obj As Class1
    Dim language As String
    Private UserId As String
    Private CompanyId As String
    Private BranchId As String

#Region "Shared DataSharing"
    Public ReadOnly Property DataSharing As String
        Get
            Return Class_db_selection.DataSharing
        End Get
    End Property

    ''' <summary>
    ''' The IDs are reloaded from the session only when CompanyId is empty.
    ''' </summary>
    Public Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Ensure company_id and branch_id are current
        If String.IsNullOrEmpty(CompanyId) Then
            UserId = RALDANO.Class_sharedData.UserId
            CompanyId = RALDANO.Class_sharedData.company_id
            BranchId = RALDANO.Class_sharedData.branch_id
        End If
        Return Class_db_selection.GetCompanyBranchFilter(tableAlias)
    End Function

#End Region

    ''' <summary>
    ''' Constructor for ClassDeleteRecords
    ''' </summary>
    Public Sub New()
        obj = New Class1()

        'INITIALIZES!
        Me.UserId = RALDANO.Class_sharedData.UserId
        Me.CompanyId = RALDANO.Class_sharedData.company_id
        Me.BranchId = RALDANO.Class_sharedData.branch_id

    End Sub

    ''' <summary>
    ''' Deletes a record by its ID from the given table, limited to the current company and branch
    ''' where the table has those columns, and never deleting 'initial' records.
    ''' </summary>
    ''' <param name="tableName">Table or view name from which to delete the record</param>
    ''' <param name="idNumber">Id of the record to be deleted</param>
    Public Sub DelData(ByVal tableName As String, ByVal idNumber As String)

        ' The delete repeats the exact conditions of the existence check, so it cannot remove a
        ' row the check would have hidden.
        Try
            Dim language As String = RALDANO.Class_sharedData.Language

            ' Validate tableName
            If String.IsNullOrWhiteSpace(tableName) Then
                MsgBox("Invalid table name.", vbCritical, "Error")
                Return
            End If

            ' Check if columns exist
            Dim hasCompany As Boolean = TableHasColumn(tableName, "company")
            Dim hasBranch As Boolean = TableHasColumn(tableName, "branch")
            Dim hasRecordType As Boolean = TableHasColumn(tableName, "recordType")

            ' Doubling ']' keeps the name inside the brackets; "a]b" becomes "[a]]b]".
            Dim safeTableName As String = tableName.Replace("]", "]]")

            ' Check if the record exists with conditions
            Dim checkQuery As String = $"SELECT ID
                  FROM [{safeTableName}]
                  WHERE ID = @id"
            If hasCompany Then checkQuery &= " AND company = @company"
            If hasBranch Then checkQuery &= " AND branch = @branch"
            ' Rows whose recordType is 'initial' are never found and never deleted.
            If hasRecordType Then checkQuery &= " AND recordType <> 'initial'"
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandText = checkQuery
            obj.cmd.Parameters.AddWithValue("@id", idNumber)
            ' A missing ID is bound as an empty string, which matches only rows with an empty
            ' company.
            If hasCompany Then obj.cmd.Parameters.AddWithValue("@company", If(CompanyId, ""))
            If hasBranch Then obj.cmd.Parameters.AddWithValue("@branch", If(BranchId, ""))
            Dim dtCheck As DataTable = obj.gettable(obj.cmd.CommandText)

            ' Rows of another company or branch, and 'initial' rows, also end here as not found.
            If dtCheck.Rows.Count = 0 Then
                If language = "AR" Then
                    MsgBox("لم يتم العثور على السجل.", vbInformation, "Info")
                Else
                    MsgBox("Record not found.", vbInformation, "Info")
                End If
                Return ' Exit the procedure if no record exists
            End If

            ' Confirm with the user before deleting the record
            If (MsgBox(Class_MessageHelper.DeleteMessage, vbOKCancel, "Confirm")) = vbOK Then
                ' Proceed to delete the record if confirmed

                ' Execute a DELETE SQL statement with conditions
                Dim deleteQuery As String = $"DELETE FROM [{safeTableName}]
                  WHERE ID = @id"
                If hasCompany Then deleteQuery &= " AND company = @company"
                If hasBranch Then deleteQuery &= " AND branch = @branch"
                If hasRecordType Then deleteQuery &= " AND recordType <> 'initial'"
                ' Keep these parameters and conditions in step with the check query above.
                obj.cmd.Parameters.Clear()
                obj.cmd.CommandText = deleteQuery
                obj.cmd.Parameters.AddWithValue("@id", idNumber)
                If hasCompany Then obj.cmd.Parameters.AddWithValue("@company", If(CompanyId, ""))
                If hasBranch Then obj.cmd.Parameters.AddWithValue("@branch", If(BranchId, ""))
                obj.execon(obj.cmd.CommandText)

                ' Show a success message after deletion
                If language = "AR" Then
                    MsgBox("تم حذف السجل بنجاح.", vbInformation, "Success")
                Else
                    MsgBox("Record deleted successfully.", vbInformation, "Success")
                End If
            End If
        Catch ex As Exception
            ' Display detailed error information
            MsgBox($"Error: {ex.Message}{vbCrLf}" &
                   $"Source: {ex.Source}{vbCrLf}" &
                   $"StackTrace: {ex.StackTrace}", vbCritical, "Error")
        End Try
    End Sub

    Private Function TableHasColumn(tableName As String, columnName As String) As Boolean
        Try
            Dim query As String = "SELECT COUNT(*)
                 FROM INFORMATION_SCHEMA.COLUMNS
                 WHERE TABLE_SCHEMA = 'dbo'
                 AND TABLE_NAME = @tableName
                 AND COLUMN_NAME = @columnName"
            obj.cmd.Parameters.Clear()
            obj.cmd.CommandText = query
            obj.cmd.Parameters.AddWithValue("@tableName", tableName)
            obj.cmd.Parameters.AddWithValue("@columnName", columnName)
            Dim dt As DataTable = obj.gettable(obj.cmd.CommandText)

            ' COUNT(*) always returns one row; the column exists when the count is above zero.
            Return dt.Rows.Count > 0 AndAlso Convert.ToInt32(dt.Rows(0)(0)) > 0
        Catch
            ' If we can't determine, assume it doesn't have the column
            Return False
        End Try
    End Function

End Class
