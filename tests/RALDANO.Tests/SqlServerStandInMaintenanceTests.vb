' The two maintenance screens against the SQL Server stand-in: the reset screen (transaction_delete), whose
' Inv_QR_code step is a BEGIN TRY TRUNCATE ... END TRY BEGIN CATCH DELETE ... END CATCH batch, and the
' backup screen, whose BACKUP DATABASE ... TO DISK writes the backup file.
Public Class SqlServerStandInMaintenanceTests

    Private Shared Function Field(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

    Private Shared Function Count(table As String) As Integer
        Return CInt(Scalar("SELECT COUNT(*) FROM [" & table & "]"))
    End Function

    <Fact>
    Public Sub ResetScreenEmptiesTheSalesTables()
        UseTestDatabase()
        Class_sharedData.company_id = 1
        Class_sharedData.branch_id = 1
        Class_sharedData.Language = "EN"
        Dim obj As New Class1
        obj.cmd.Parameters.AddWithValue("@date", Date.Today)
        Assert.Equal("1", obj.execon("INSERT INTO [Sales_invoice] ([company], [branch], [voucher_no], [date], [net_amt]) VALUES (1, 1, 'RESET-1', @date, 5)"))
        obj.cmd.Parameters.Clear()
        Assert.Equal("1", obj.execon("INSERT INTO [Inv_QR_code] ([company], [branch], [voucher_no], [serial_no]) VALUES (1, 1, 'RESET-1', '1')"))

        Dim f As New transaction_delete()
        Dim captions As New List(Of String)
        Try
            Using AnswerMessageBoxes(captions, DialogResult.OK)
                f.Show()
                Field(Of CheckBox)(f, "sales_check").Checked = True
                Field(Of Button)(f, "deletebtn").PerformClick()
            End Using
            Assert.True(captions.Any(Function(c) c.StartsWith("Success: ")), String.Join(" | ", captions))
            Assert.Equal(0, Count("Inv_QR_code"))
            Assert.Equal(0, Count("Sales_invoice"))
        Finally
            DisposeScreen(f)
        End Try
    End Sub

    <Fact>
    Public Sub BackupScreenWritesTheBackupFile()
        UseTestDatabase()
        Class_sharedData.Language = "EN"
        Dim folder = Path.Combine(Path.GetTempPath(), "raldano-backup-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(folder)
        Dim f As New backup()
        Dim captions As New List(Of String)
        Try
            Using AnswerMessageBoxes(captions, DialogResult.Yes)
                f.Show()
                Field(Of TextBox)(f, "location_txt").Text = folder
                Field(Of Button)(f, "backup_btn").PerformClick()
            End Using
            Dim files = Directory.GetFiles(folder, SqlStandIn.TestDatabase & "-*.bak")
            Assert.True(files.Length = 1, String.Join(" | ", captions))
            Assert.Contains(captions, Function(c) c.StartsWith("Backup: Database Backup Created Successfully:") AndAlso c.Contains(files(0)))
            ' a PostgreSQL custom-format archive of the database
            Dim head(4) As Byte
            Using s = File.OpenRead(files(0))
                s.Read(head, 0, 5)
            End Using
            Assert.Equal("PGDMP", Text.Encoding.ASCII.GetString(head))
        Finally
            DisposeScreen(f)
            Directory.Delete(folder, True)
        End Try
    End Sub
End Class
