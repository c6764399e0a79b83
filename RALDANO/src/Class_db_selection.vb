''' <summary>
''' Holds the backend choice. When default and selected servers are equal, the default column names
''' are used.
''' </summary>
Public Class Class_db_selection


    Public Shared default_Db_server As String = "sqlServer" 'postgrsql or sqlserver
    Public Shared selected_Db_server As String = "sqlServer" 'postgrsql or sqlserver
    Public Shared DataSharing As String = "No"
    ''' <summary>
    ''' Returns True if the default DB backend is PostgreSQL/Postgres.
    ''' </summary>
    Public Shared ReadOnly Property IsPostgres As Boolean
        Get
            ' Trimmed and case-insensitive, so " PostgreSQL" counts. The initial "sqlServer" gives
            ' False.
            Return default_Db_server.Trim().ToLower() = "postgresql" OrElse
                   default_Db_server.Trim().ToLower() = "postgres"
        End Get
    End Property

    ' Returns the appropriate company/branch WHERE condition as per backend and data sharing
    Public Shared Function GetCompanyBranchFilter(Optional tableAlias As String = "") As String
        ' Use the current session values
        Dim company_id As String = Class_sharedData.company_id.ToString()
        Dim branch_id As String = Class_sharedData.branch_id.ToString()
        Dim prefix As String = If(String.IsNullOrEmpty(tableAlias), "", tableAlias.Trim() & ".")
        ' The column names differ by backend: company_name_id/branch_name_id when the selected
        ' server differs, company/branch otherwise.
        If default_Db_server <> selected_Db_server Then
            ' selected_Db_server case
            If DataSharing = "No" Then
                ' With alias "a", company 3 and branch 7, this gives "a.company_name_id = '3' and
                ' a.branch_name_id = '7' ". The trailing space lets callers append more text.
                Return $"{prefix}company_name_id = '{company_id}' and {prefix}branch_name_id = '{branch_id}' "
            Else
                Return $"{prefix}company_name_id = '{company_id}' "
            End If
        Else
            ' default case SQL Server / PostgreSQL
            If DataSharing = "No" Then
                Return $"{prefix}company = '{company_id}' and {prefix}branch = '{branch_id}' "
            Else
                Return $"{prefix}company = '{company_id}' "
            End If
        End If
    End Function
End Class
