Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

''' <summary>
''' Database logon and data binding for Crystal reports. The server, database and sign-in come
''' from ClassDatabaseCredentials (ServerConfig.txt), so every report reads the same database as
''' the program.
''' </summary>
Public Class ClassCrystalReport

    ''' <summary>
    ''' Server and database from the config; Windows sign-in when SQL sign-in does not work,
    ''' otherwise the program's SQL user.
    ''' </summary>
    Public Shared Function GetConnectionInfo() As ConnectionInfo
        Dim connectionInfo As New ConnectionInfo()
        connectionInfo.ServerName = ClassDatabaseCredentials.serverName
        connectionInfo.DatabaseName = ClassDatabaseCredentials.DatabaseName
        If ClassDatabaseCredentials.IsIntegratedSecurity Then
            connectionInfo.IntegratedSecurity = True
        Else
            connectionInfo.IntegratedSecurity = False
            connectionInfo.UserID = ClassDatabaseCredentials.DbUserName
            connectionInfo.Password = ClassDatabaseCredentials.DbPassword
        End If
        Return connectionInfo
    End Function

    ''' <summary>
    ''' Gives every table of the report and of its subreports the current logon.
    ''' </summary>
    Public Shared Sub ApplyReportLogon(cryRpt As ReportDocument)
        If cryRpt Is Nothing Then Exit Sub
        Dim connectionInfo As ConnectionInfo = GetConnectionInfo()
        ApplyTablesLogon(cryRpt, connectionInfo)
        For Each subReport As ReportDocument In cryRpt.Subreports
            ApplyTablesLogon(subReport, connectionInfo)
        Next
    End Sub

    Private Shared Sub ApplyTablesLogon(rpt As ReportDocument, connectionInfo As ConnectionInfo)
        For Each crTable As Table In rpt.Database.Tables
            Dim logOnInfo As TableLogOnInfo = crTable.LogOnInfo
            logOnInfo.ConnectionInfo = connectionInfo
            crTable.ApplyLogOnInfo(logOnInfo)
        Next
    End Sub

    ''' <summary>
    ''' Binds a stored procedure's result (already run by the caller) as the data of the report's
    ''' table named tableName, in the report and in any subreport that has that table.
    ''' </summary>
    Public Shared Sub BindStoredProcTableDataSource(cryRpt As ReportDocument, tableName As String, data As DataTable)
        If cryRpt Is Nothing OrElse data Is Nothing Then Exit Sub
        Dim bound As DataTable = data.Copy()
        bound.TableName = tableName
        Dim ds As New DataSet()
        ds.Tables.Add(bound)
        cryRpt.SetDataSource(ds)
        For Each subReport As ReportDocument In cryRpt.Subreports
            For Each crTable As Table In subReport.Database.Tables
                If String.Equals(crTable.Name, tableName, StringComparison.OrdinalIgnoreCase) Then crTable.SetDataSource(bound)
            Next
        Next
    End Sub

    ''' <summary>
    ''' Takes the report the viewer shows off it and closes it, unless it is keep (a report that is
    ''' about to be shown again).
    ''' </summary>
    Public Shared Sub CloseShownReport(viewer As CrystalDecisions.Windows.Forms.CrystalReportViewer, Optional keep As ReportDocument = Nothing)
        Dim shown As ReportDocument = TryCast(viewer.ReportSource, ReportDocument)
        viewer.ReportSource = Nothing
        If shown IsNot Nothing AndAlso shown IsNot keep Then
            shown.Close()
            shown.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Closes doc unless the viewer shows it: a report that failed before it was handed over.
    ''' </summary>
    Public Shared Sub CloseUnlessShown(viewer As CrystalDecisions.Windows.Forms.CrystalReportViewer, doc As ReportDocument)
        If doc IsNot Nothing AndAlso doc IsNot viewer.ReportSource Then
            doc.Close()
            doc.Dispose()
        End If
    End Sub

End Class
