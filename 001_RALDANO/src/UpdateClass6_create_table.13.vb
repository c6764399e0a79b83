Imports RALDANO.Class1
Imports System.Data.SqlClient

Partial Public Class UpdateClass6_create_table

    Sub TermsAndConditions()
        Call InitializeConnection()
        ' Any row means a table of that name exists in some schema, since one row comes back per
        ' column; zero rows means it is missing.
        obj.gettable("select data_type from INFORMATION_SCHEMA.COLUMNS where table_name  = 'TermsAndConditions'")
        If obj.dt.Rows.Count > 0 Then

        Else
            strSQL = "
CREATE TABLE [dbo].[TermsAndConditions](
	[company] [int] NULL,
	[branch] [int] NULL,
	[voucher_type] [nvarchar](50) NULL,
	[line1] [nvarchar](150) NULL,
	[line2] [nvarchar](150) NULL,
	[line3] [nvarchar](150) NULL,
	[line4] [nvarchar](150) NULL,
	[line5] [nvarchar](150) NULL,
	[line6] [nvarchar](150) NULL,
	[line7] [nvarchar](150) NULL,
	[line8] [nvarchar](150) NULL,
	[line9] [nvarchar](150) NULL,
	[line10] [nvarchar](150) NULL,
	[date] [date] NULL,
	[edit_date] [date] NULL,
	[username] [int] NULL
) ON [PRIMARY]
                         "

            obj_new.CommandText = strSQL
            Try
                ' Any failure is discarded, so the table stays missing and the next call checks
                ' and tries again.
                obj_new.ExecuteNonQuery()
            Catch ex As Exception

            End Try
        End If
    End Sub


End Class
