''' <summary>
''' Sets the 'Item Total' row of coulmn_visible_master to visible as a one-time database update.
''' Table_OneTime_Updation opens this class's own connection, creates the command, copies the
''' session values from Class_sharedData, initialises an UpdateClass6_create_table instance and then
''' runs the update. Exceptions are swallowed, so a failure leaves the flag unchanged without
''' stopping the caller.
''' </summary>
Public Class UpdateClass10_oneTime
    Dim obj As New Class1
    Dim objCon As New SqlClient.SqlConnection(obj.con.ConnectionString)
    Dim obj_new As SqlClient.SqlCommand
    Dim strSQL As String
    Dim Updation6 As New UpdateClass6_create_table


    Dim shop_type As String
    Dim UserId As String
    Dim username As String
    Dim language As String
    Dim MainFormShared As Form = Nothing
    Dim CompanyId As String
    Dim BranchId As String


    Sub Table_OneTime_Updation()
        Try
            ' Open is called only when the connection is not already open, because opening an open
            ' SqlConnection throws.
            If objCon.State <> ConnectionState.Open Then
                objCon.Open()
            End If
            obj_new = objCon.CreateCommand

            ' Retrieve user and company info
            UserId = Class_sharedData.UserId
            username = Class_sharedData.Username
            language = Class_sharedData.Language
            MainFormShared = Class_sharedData.MainForm
            CompanyId = Class_sharedData.company_id
            BranchId = Class_sharedData.branch_id
            Updation6.InitializeConnection()

            update_item_total_column_StatusColumnVisibleMaster()

            If objCon.State = ConnectionState.Open Then
                objCon.Close()
            End If
            objCon = Nothing
        Catch ex As Exception
        Finally
            ' Finally still runs after objCon has been set to Nothing in the Try block, so the
            ' null check has to come before State is read.
            If objCon IsNot Nothing AndAlso objCon.State = ConnectionState.Open Then
                objCon.Close()
            End If
        End Try
    End Sub

    Sub update_item_total_column_StatusColumnVisibleMaster()
        Try
            ' The WHERE matches on column_name alone, so every row with that name is set to 'Yes'.
            ' Running the statement again gives the same result.
            strSQL = "
          UPDATE coulmn_visible_master  SET [visible_Status] ='Yes'   WHERE [column_name] = N'Item Total' 
                             "
            ' When the command exists and this class's connection is open, the update runs on that
            ' connection. Otherwise it goes through obj.execon. Called from
            ' Table_OneTime_Updation, the first branch is the one taken.
            If Not IsNothing(obj_new) AndAlso Not IsNothing(objCon) AndAlso objCon.State = ConnectionState.Open Then
                obj_new.CommandText = strSQL
                obj_new.ExecuteNonQuery()
            Else
                obj.execon(strSQL)
            End If

        Catch ex As Exception
        End Try

    End Sub
End Class
