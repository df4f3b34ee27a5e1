' Runs SQL text against the backend chosen by SqlVerFlag: SQL Server, with PwsSourceString as the
' connection string, or a Jet OLE DB file, with PwsSourceString as its path. GetDataReaderID reads
' the ID of a query's first row. The two 交易 functions run one statement inside a connection and
' transaction that the caller supplies. 取得新編號 builds the next prefix + yyyyMM + four-digit number
' from a column's current maximum.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic

Module 資料庫操作
    ''' <summary>
    ''' ST must return a column named ID. The result is the first row's ID passed through NoNull, an
    ''' empty string when no row comes back, or Nothing after an exception has been shown in a
    ''' message box.
    ''' </summary>
    Public Function GetDataReaderID(ST As String) As String
        Try
            If SqlVerFlag = True Then
                Using MC As New SqlClient.SqlConnection(PwsSourceString)
                    MC.Open()
                    Dim cmd As New SqlClient.SqlCommand(ST, MC)
                    cmd.ExecuteNonQuery()
                    Dim R As SqlClient.SqlDataReader = cmd.ExecuteReader()
                    If R.Read Then
                        Return NoNull(R!ID)
                    Else
                        Return ""
                    End If
                End Using
            Else
                Dim OleDbSB As New OleDb.OleDbConnectionStringBuilder
                OleDbSB.Provider = "Microsoft.Jet.OLEDB.4.0"
                OleDbSB.DataSource = PwsSourceString
                Using MJ As New OleDb.OleDbConnection(OleDbSB.ConnectionString)
                    MJ.Open()
                    Dim cmd As New OleDb.OleDbCommand(ST, MJ)
                    cmd.ExecuteNonQuery()
                    Dim R = cmd.ExecuteReader()
                    If R.Read Then
                        Return NoNull(R!ID)
                    Else
                        Return ""
                    End If
                    
                End Using
            End If
            
        Catch ex As Exception
            MsgBox(ex.Message)
            Return Nothing
        End Try
    End Function
    
    
    'Sql資料交易函式
    Public Function Sql2CommandFun交易(ST As String, ByRef Conn As SqlClient.SqlConnection, ByRef Transaction As Object) As Boolean
        ' Conn must already be open, with Transaction begun on it. The caller commits or rolls
        ' back based on the Boolean result, and the scalar value is discarded.
        Try
            Dim cmd As New SqlClient.SqlCommand()
            With cmd
                .Connection = Conn
                .CommandType = CommandType.Text
                .CommandText = ST
                .Transaction = Transaction
                .ExecuteScalar()
                .Dispose()
            End With
            Return True
        Catch ex As Exception
            ' Shows the failing statement together with the error, whereas the Jet counterpart
            ' shows only the message.
            MsgBox(ex.Message & vbCrLf & ST)
            Return False
        End Try
    End Function
    
    'Access資料交易函式
    Public Function JetCommandFun交易(ST As String, ByRef Conn As OleDb.OleDbConnection, ByRef Transaction As Object) As Boolean
        Try
            Dim cmd As New OleDb.OleDbCommand
            With cmd
                .Connection = Conn
                .CommandType = CommandType.Text
                .Transaction = Transaction
                .CommandText = ST
                .ExecuteScalar()
                .Dispose()
            End With
            Return True
        Catch ex As Exception
            MsgBox(ex.Message)
            Return False
        End Try
    End Function
    
    '取得新號碼
    Public Function 取得新編號(ByVal TN As String, ByVal Fn As String, ByVal Fword As String) As String
        ' TN and Fn go into the SQL unquoted, so they must be real table and column names; only
        ' Fword is escaped, by doubling single quotes.
        Dim NO, SqlST, MaxFN As String
        Dim NV As Long
        If Fword <> "" Then
            ' With a prefix, only values starting with it are considered and NOLOCKstr follows the
            ' table name; with no prefix, the whole column's maximum is used.
            SqlST = "Select Max(" & Fn & ") As MAXno  From " & TN & " " & NOLOCKstr & " WHERE " & Fn & " Like '" & Replace(Fword, "'", "''") & "%'"
        Else
            SqlST = "Select Max(" & Fn & ") As MAXno  From " & TN
        End If
        If SqlVerFlag = True Then
            Using sc As New SqlClient.SqlConnection(PwsSourceString)
                sc.Open()
                Dim cmd As New SqlClient.SqlCommand(SqlST, sc)
                cmd.ExecuteNonQuery()
                Dim R = cmd.ExecuteReader()
                R.Read()
                If R Is Nothing Then
                    Return Fword & Format(Now(), "yyyyMM") & "0001"
                Else
                    MaxFN = NoNull(R.Item("MAXno"))
                    ' A usable maximum is the prefix, yyyyMM and a four-digit sequence. Anything else
                    ' starts the current month at 0001.
                    If Strings.Left(MaxFN, Len(Fword)) <> Fword Or
                        Len(MaxFN) <> Len(Fword) + 10 Then
                        NV = Format(Now(), "yyyyMM") & "0001"
                    ElseIf Val(Mid(MaxFN, Len(Fword) + 1, 6)) < Val(Format(Now(), "yyyyMM")) Then
                        NV = Format(Now(), "yyyyMM") & "0001"
                    Else
                        ' Treats the month and sequence after the prefix as one number and adds
                        ' one, so prefix + month + 0042 becomes the same month + 0043.
                        NV = Val(Mid(MaxFN, Len(Fword) + 1, Len(MaxFN) - Len(Fword))) + 1
                    End If
                    Return Fword & NV
                End If
            End Using
        Else
            Dim OleDbSB As New OleDb.OleDbConnectionStringBuilder
            OleDbSB.Provider = "Microsoft.Jet.OLEDB.4.0"
            OleDbSB.DataSource = PwsSourceString
            Using sj As New OleDb.OleDbConnection(OleDbSB.ConnectionString)
                sj.Open()
                Dim cmd = New OleDb.OleDbCommand(SqlST, sj)
                cmd.ExecuteNonQuery()
                Dim R As OleDb.OleDbDataReader = cmd.ExecuteReader()
                If R.Read Then
                    MaxFN = NoNull(R.Item("MAXno"))
                    If Strings.Left(MaxFN, Len(Fword)) <> Fword Or
                    Len(MaxFN) <> Len(Fword) + 10 Then
                        ' Unlike the SQL Server branch, a non-matching maximum of 10 or more
                        ' characters is incremented whole through CDbl, so it must be numeric.
                        If Len(MaxFN) < 10 Then
                            NV = Format(Now(), "yyyyMM") & "0001"
                        Else
                            NV = CDbl(MaxFN) + 1
                        End If
                    ElseIf Val(Mid(MaxFN, Len(Fword) + 1, 6)) < Val(Format(Now(), "yyyyMM")) Then
                        NV = Format(Now(), "yyyyMM") & "0001"
                    Else
                        NV = Val(Mid(MaxFN, Len(Fword) + 1, Len(MaxFN) - Len(Fword))) + 1
                    End If
                    Return Fword & NV
                Else
                    ' No row means no existing number, so the current month's first number is
                    ' issued.
                    Return Fword & Format(Now(), "yyyyMM") & "0001"
                End If
            End Using
        End If
    End Function
    
End Module
