' The test database: the SQL Server stand-in named by SPRINT05_SQL, set up once with src/Schema.sql
' through the program's own SqlCommandFun. Rows go in through parameters.
Module Database
    Private ReadOnly Created As New Lazy(Of Boolean)(
        Function()
            SqlVerFlag = True
            PwsSourceString = Environment.GetEnvironmentVariable("SPRINT05_SQL")
            Return SqlCommandFun(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql")))
        End Function)

    ' Empties the tables a test uses, on a database that has the schema.
    Sub Fresh(ByVal ParamArray tables As String())
        Assert.True(Created.Value)
        SqlVerFlag = True
        For Each table In tables
            Run("DELETE FROM " & table)
        Next
    End Sub

    ' Runs one statement with its values as the parameters @p0, @p1, …
    Sub Run(ByVal sql As String, ByVal ParamArray values As Object())
        Using connection As New SqlClient.SqlConnection(PwsSourceString), command As New SqlClient.SqlCommand(sql, connection)
            For i = 0 To values.Length - 1
                command.Parameters.AddWithValue("@p" & i, If(values(i), DBNull.Value))
            Next
            connection.Open()
            command.ExecuteNonQuery()
        End Using
    End Sub

    ' Puts in one row, its columns named in order.
    Sub Insert(ByVal table As String, ByVal columns As String, ByVal ParamArray values As Object())
        Run("INSERT INTO " & table & " (" & columns & ") VALUES (" & String.Join(",", values.Select(Function(v, i) "@p" & i)) & ")", values)
    End Sub
End Module
