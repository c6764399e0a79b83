' Part of the SQL Server stand-in: a TDS listener (default 127.0.0.1:1433) that hands each T-SQL statement
' on to a local PostgreSQL database. Usage:
'   sqlserver [--listen HOST:PORT] [--pg "NPGSQL CONNECTION STRING"] [--trace]
' or the environment: SQLSERVER_STANDIN_LISTEN, SQLSERVER_STANDIN_PG, SQLSERVER_STANDIN_TRACE=1.
Imports System.Net

Module Program
    Function Main(args As String()) As Integer
        Dim listen = If(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_LISTEN"), "127.0.0.1:1433")
        Dim pg = If(Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_PG"), "Host=127.0.0.1;Port=5432;Username=postgres;Database=postgres")
        TdsServer.TraceOn = Environment.GetEnvironmentVariable("SQLSERVER_STANDIN_TRACE") = "1"
        Dim i = 0
        While i < args.Length
            Select Case args(i)
                Case "--listen" : i += 1 : listen = args(i)
                Case "--pg" : i += 1 : pg = args(i)
                Case "--trace" : TdsServer.TraceOn = True
                Case Else
                    Console.Error.WriteLine("usage: sqlserver [--listen HOST:PORT] [--pg CONNECTION_STRING] [--trace]")
                    Return 2
            End Select
            i += 1
        End While
        Dim ep As IPEndPoint = Nothing
        If Not IPEndPoint.TryParse(listen, ep) Then
            Console.Error.WriteLine("bad listen address: " & listen)
            Return 2
        End If
        If ep.Port = 0 Then ep.Port = 1433
        Dim engine As ISqlEngine
        Try
            engine = New PgEngine(pg)
        Catch ex As Exception
            Console.Error.WriteLine("cannot reach PostgreSQL: " & ex.Message)
            Return 1
        End Try
        Call New TdsServer(engine, ep).Run()
        Return 0
    End Function
End Module
