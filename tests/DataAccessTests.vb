' Jobs 1 (data access) and 9 (transactions) against the SQL Server stand-in.
Public Class DataAccessTests
    Public Sub New()
        Fresh("SystemSet")
        Insert("SystemSet", "SectionName,SetName,FValue", "甲", "名稱", "值一")
        Insert("SystemSet", "SectionName,SetName,FValue", "乙", "名稱", "值二")
    End Sub

    ''' <summary>
    ''' rs is declared Object, so Read and the column lookups bind late to whatever reader the
    ''' helpers return.
    ''' </summary>
    Private Shared Function ReadAll(ByVal rs As Object) As List(Of String)
        Dim values As New List(Of String)
        While rs.Read()
            values.Add(rs("SectionName") & "=" & rs("FValue"))
        End While
        Return values
    End Function

    <Fact>
    Sub SA000ReadsRowsAndShowsABadStatement()
        Dim conn As Object = Nothing
        ' SA000_設定連線 hands back its connection through the ByRef conn, which the caller closes
        ' before reusing it.
        Assert.Equal({"乙=值二", "甲=值一"}, ReadAll(SA000_設定連線("SELECT SectionName, FValue FROM SystemSet ORDER BY SectionName", conn)))
        conn.Close()
        ' The Picture variant connects with PictureSourceString, so pointing that string at the
        ' same database reads the same rows.
        PictureSourceString = PwsSourceString
        Assert.Equal({"甲=值一"}, ReadAll(SA000_設定連線Picture("SELECT SectionName, FValue FROM SystemSet WHERE SectionName = N'甲'", conn)))
        conn.Close()
        ' rs starts as 0 so the checks prove the call replaced it. A bad statement still returns a
        ' reader with no rows, plus one message that ends with the statement after 語法:.
        Dim rs As Object = 0
        Dim texts = Shown(Sub() rs = SA000_設定連線("SELECT Code FROM NoTable", conn))
        Assert.False(rs.Read())
        Assert.Contains("no such table: NoTable", Assert.Single(texts))
        Assert.EndsWith(vbCrLf & "語法:SELECT Code FROM NoTable", texts(0))
    End Sub

    <Fact>
    Sub CommandsCountsAndTables()
        Assert.True(SqlCommandFun("UPDATE SystemSet SET FValue = '新值' WHERE SectionName = '甲'"))
        Assert.Equal(2L, 取得總筆數("SELECT COUNT(*) FROM SystemSet"))
        Dim ds As New DataSet
        Dim table = GetDataTable("SELECT SectionName, FValue FROM SystemSet WHERE SectionName = '甲'", ds, "設定")
        Assert.Equal("新值", table.Rows(0)("FValue"))
        ' Filling the named table again leaves it with 2 rows, not the 1 + 2 = 3 that adding to
        ' the first fill would give.
        table = GetDataTable("SELECT SectionName, FValue FROM SystemSet", ds, "設定")
        Assert.Equal(2, ds.Tables("設定").Rows.Count)
        Dim ok = True
        ' On failure SqlCommandFun returns False and GetDataTable returns Nothing, each after one
        ' message.
        Dim texts = Shown(Sub() ok = SqlCommandFun("UPDATE NoTable SET A = 1"))
        Assert.False(ok)
        Assert.EndsWith(vbCrLf & "UPDATE NoTable SET A = 1", Assert.Single(texts))
        Assert.Single(Shown(Sub() table = GetDataTable("SELECT * FROM NoTable", ds, "設定")))
        Assert.Null(table)
    End Sub

    <Fact>
    Sub DataReaderIDTellsRowNoRowAndError()
        ' GetDataReaderID gives the ID value when a row matches and an empty string when none
        ' does; after an error it gives Nothing.
        Assert.Equal("值一", GetDataReaderID("SELECT FValue AS ID FROM SystemSet WHERE SectionName = '甲'"))
        Assert.Equal("", GetDataReaderID("SELECT FValue AS ID FROM SystemSet WHERE SectionName = '丙'"))
        Dim id = ""
        Assert.Single(Shown(Sub() id = GetDataReaderID("SELECT ID FROM NoTable")))
        Assert.Null(id)
    End Sub

    <Fact>
    Sub OpenConnKeepsOneConnection()
        ' Clearing TelverelConn makes OpenConn open a new connection. Calling it again while that
        ' connection is open still returns True.
        TelverelConn = Nothing
        Assert.True(OpenConn())
        Assert.Equal(ConnectionState.Open, TelverelConn.State)
        Assert.True(OpenConn())
        TelverelConn.Close()
        Dim good = PwsSourceString
        ' Port 1 with a 2-second timeout makes the open fail quickly, and Finally restores the
        ' working string for later tests.
        PwsSourceString = "Data Source=127.0.0.1,1;Connect Timeout=2"
        Try
            Assert.False(OpenConn())
        Finally
            PwsSourceString = good
        End Try
    End Sub

    <Fact>
    Sub TransactionCommitsOrRollsBack()
        ' One pass commits and one rolls back, with SetName holding the flag as text, so a single
        ' row with True remains.
        For Each commit In {True, False}
            Using conn As New SqlClient.SqlConnection(PwsSourceString)
                conn.Open()
                Dim transaction As Object = conn.BeginTransaction()
                Assert.True(Sql2CommandFun交易("INSERT INTO SystemSet (SectionName, SetName, FValue) VALUES ('交易', '" & commit & "', '')", conn, transaction))
                If commit Then transaction.Commit() Else transaction.Rollback()
            End Using
        Next
        Assert.Equal(1L, 取得總筆數("SELECT COUNT(*) FROM SystemSet WHERE SectionName = '交易'"))
        Assert.Equal("True", GetDataReaderID("SELECT SetName AS ID FROM SystemSet WHERE SectionName = '交易'"))
        Using conn As New SqlClient.SqlConnection(PwsSourceString)
            conn.Open()
            Dim transaction As Object = conn.BeginTransaction()
            Dim ok = True
            ' A failing statement returns False and shows one message ending with the statement,
            ' leaving the rollback to the caller.
            Dim texts = Shown(Sub() ok = Sql2CommandFun交易("INSERT INTO NoTable VALUES (1)", conn, transaction))
            Assert.False(ok)
            Assert.EndsWith(vbCrLf & "INSERT INTO NoTable VALUES (1)", Assert.Single(texts))
            transaction.Rollback()
        End Using
    End Sub
End Class
