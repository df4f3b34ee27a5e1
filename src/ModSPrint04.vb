Imports Microsoft.VisualBasic.FileIO
Imports System.Security.Cryptography
Imports System.Drawing.Imaging
Imports System.Data.OleDb
Imports System.Data.SqlClient
Imports System.Data.Sql

Module ModSPrint04


    ''' <summary>
    ''' Placed in front of quoted string literals in the factory lookup query, so with "N" the name
    ''' is sent as an N'...' literal; changing it changes every query built with it.
    ''' </summary>
    Public Nstring As String = "N"
    ''' <summary>
    ''' Shared SQL Server connection that OpenConn creates on first use and reopens whenever it
    ''' finds it closed; the query helpers below open their own connections instead.
    ''' </summary>
    Public TelverelConn As SqlConnection
    ''' <summary>
    ''' Shared Jet connection for Access mode; OpenConn builds its connection string only when it
    ''' first creates this object, so a later change to PwsSourceString does not reach it.
    ''' </summary>
    Public OledbConn As OleDbConnection
    Public CompanyAddresEn As String
    Public CompanyNo As String
    Public NOLOCKstr As String = ""
    Public UserName As String
    Public AccYear As Integer
    Public SqlVerFlag As Boolean = True 'True表示Sql版 False表示access
    ''' <summary>
    ''' Holds a full SQL Server connection string when SqlVerFlag is True, but only the database
    ''' file path when it is False, because every Access branch wraps it in an
    ''' OleDbConnectionStringBuilder with the Jet provider.
    ''' </summary>
    Public PwsSourceString As String = ""
    Public Drive_Path As String = "C:\"
    Public LanguageIDp As String = "10000"
    ''' <summary>
    ''' Checked by 驗證總筆數: the table row limit is enforced only while this is False.
    ''' </summary>
    Public TryVerFlag As Boolean = True
    ''' <summary>
    ''' Used as the TOP count when 載入公司清單 lists companies, so it caps how many company numbers
    ''' appear; a value of 0 would list none.
    ''' </summary>
    Public CompanyNameAuthorize As Short = 1
    ''' <summary>
    ''' Connection string or Jet file path used only by SA000_設定連線Picture, in the same way the other
    ''' helpers use PwsSourceString.
    ''' </summary>
    Public PictureSourceString As String
    Public LanguageID As String = ""
    Public DatStr As String = "'"
    ''' <summary>
    ''' Opens a fresh connection of the kind chosen by SqlVerFlag, runs A and returns the open data
    ''' reader. The connection is handed back through conn, so the caller owns both and must close
    ''' the reader and then conn, as the callers in this module do. Any value passed in conn is
    ''' replaced. On failure it shows the error with the statement text and returns an empty
    ''' DataTable reader.
    ''' </summary>
    Function SA000_設定連線(ByVal A As String, ByRef conn As Object) As Object
        Try
            Dim rs As Object = Nothing
            Dim SqlCommand As Object = Nothing

            If SqlVerFlag = True Then
                conn = New SqlConnection(PwsSourceString)
                conn.Open()

                SqlCommand = New SqlCommand(A, CType(conn, SqlConnection))
                SqlCommand.ExecuteNonQuery()
                rs = SqlCommand.ExecuteReader()
            Else

                ' Jet needs both a provider and a data source, so the path in PwsSourceString is
                ' turned into a full OLE DB connection string here.
                Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

                aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

                aOleDbConnectionStringBuilder.DataSource = PwsSourceString

                conn = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)
                conn.Open()

                SqlCommand = New OleDbCommand(A, CType(conn, OleDbConnection))
                SqlCommand.ExecuteNonQuery()
                rs = SqlCommand.ExecuteReader()
            End If

            SqlCommand = Nothing
            Return rs
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "語法:" & A)
            ' An empty reader lets the callers' Do While Read loops and If Read tests fall through
            ' as if the query had matched nothing.
            Return New DataTable().CreateDataReader()
        End Try


    End Function


    ''' <summary>
    ''' Makes sure the shared connection for the active backend is open and reports success, keeping
    ''' it open for later use instead of closing it. The SQL path creates the object on first call
    ''' and returns True at once if it is already open. It resets the connection string only when it
    ''' finds the connection closed, and returns False without a message if Open fails. The Access
    ''' path shows the error before returning False.
    ''' </summary>
    Function OpenConn() As Boolean
        If SqlVerFlag = True Then
            If TelverelConn Is Nothing Then TelverelConn = New SqlConnection

            ' A SqlConnection's connection string can only be assigned while it is closed, which
            ' is why the assignment sits inside this check.
            If TelverelConn.State = ConnectionState.Closed Then
                Try
                    TelverelConn.ConnectionString = PwsSourceString
                    TelverelConn.Open()
                    Return True
                Catch ex As Exception
                    Return False
                End Try
            End If
            Return True
        Else

            Try

                Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

                aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

                aOleDbConnectionStringBuilder.DataSource = PwsSourceString

                If OledbConn Is Nothing Then

                    OledbConn = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)


                End If
                If OledbConn.State = ConnectionState.Closed Then OledbConn.Open()

                Return True

            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try


        End If


    End Function
    ''' <summary>
    ''' Returns the smallest CompanyNo in CompanyAccount and, through the ByRef argument, that
    ''' company's CompanyName looked up with 取得單一值. MIN over an empty table still yields one row
    ''' holding NULL, so the result is then "" and the name lookup runs with an empty key.
    ''' </summary>
    Function 取得預設公司帳號(ByRef CompanyFillName As String) As String
        Dim RS, Conn As Object
        Dim CompStr As String
        Dim ReturnStr As String = ""
        CompStr = "SELECT MIN(CompanyNo) AS ID     FROM CompanyAccount"
        Conn = Nothing
        RS = Nothing

        Try
            RS = SA000_設定連線(CompStr, Conn)
            If RS.READ Then
                ReturnStr = NoNull(RS("ID"))
                ' The "'" delimiter is passed because CompanyNo is compared as text.
                CompanyFillName = 取得單一值("CompanyAccount", "CompanyNo", "CompanyName", ReturnStr, "'")
            Else
                ReturnStr = ""

            End If

            RS.CLOSE()
            Conn.CLOSE()
            Return ReturnStr

        Catch ex As Exception
            MsgBox(ex.Message)
            RS.CLOSE()
            Conn.Close()
            Return ""

        End Try
    End Function
    ''' <summary>
    ''' Returns ReturnField from the first row of TabName where FindField equals FindStr, or "" when
    ''' nothing matches or the query fails. IT is the delimiter put around FindStr: "'" for text
    ''' comparisons, "" for numbers. Example: ("CompanyAccount", "CompanyNo", "CompanyName", "A1",
    ''' "'") in SQL mode builds Select TOP 1 CompanyName FROM CompanyAccount With (NOLOCK) Where
    ''' (CompanyNo = 'A1' ).
    ''' </summary>
    Function 取得單一值(ByVal TabName As String, ByVal FindField As String, ByVal ReturnField As String, ByVal FindStr As String, ByVal IT As String) As String
        Dim RS, Conn As Object
        Dim CompStr, RT As String
        RT = ""
        RS = Nothing
        Conn = Nothing
        Try
            If SqlVerFlag = True Then
                ' The NOLOCK table hint is SQL Server syntax, so the Access branch builds the same
                ' query without it.
                CompStr = "Select TOP 1 " & ReturnField & " FROM " & TabName & " With (NOLOCK) Where (" & FindField & " = " & IT & FindStr & IT & " )"
            Else
                CompStr = "Select TOP 1 " & ReturnField & " FROM " & TabName & " Where (" & FindField & " = " & IT & FindStr & IT & " )"

            End If
            RS = SA000_設定連線(CompStr, Conn)
            If RS.read Then
                RT = NoNull(RS(ReturnField))
            Else
                RT = ""
            End If

            RS.close()
            Conn.close()
            Return RT
        Catch ex As Exception
            MsgBox(ex.Message)
            If Not Conn Is Nothing Then Conn.close()
            Return ""
        End Try


    End Function
    ''' <summary>
    ''' Normalises a folder path in place, since FT is ByRef, and returns it with a trailing
    ''' backslash. A path starting with one backslash gets a second, and a path already starting
    ''' with two is left as it is. A path whose first letter sorts outside C to Z only triggers a
    ''' warning and is still returned. Any other path has doubled backslashes collapsed. Examples:
    ''' "D:\\Data" becomes "D:\Data\" and "\srv\share" becomes "\\srv\share\". Blank input returns
    ''' "" and leaves FT unchanged.
    ''' </summary>
    Public Function CheckPath(ByRef FT As String) As String
        If Trim(FT) = "" Then Return ""
        If Left(FT, 1) = "\" Then
            If Left(FT, 2) <> "\\" Then FT = "\" & FT
        ElseIf UCase(Left(FT, 1)) < "C" Or UCase(Left(FT, 1)) > "Z" Then
            MsgBox("路徑錯誤: " & vbCrLf & FT)

        Else
            FT = Replace(FT, "\\", "\")
        End If
        If Right(FT, 1) <> "\" Then FT = FT & "\"
        Return FT
    End Function

    ''' <summary>
    ''' Fills Combox with company numbers from CompanyAccount in CompanyNo order, limited to
    ''' CompanyNameAuthorize entries and skipping blanks. Afterwards it shows ComNo when one is
    ''' given, otherwise the first listed company. If nothing was loaded and no ComNo was given, the
    ''' text is left as it was.
    ''' </summary>
    Sub 載入公司清單(ByVal Combox As ComboBox, ByVal ComNo As String)
        Dim RS, Conn As Object
        Dim CompStr As String
        Try
            Combox.Items.Clear()

            CompStr = "Select TOP " & CompanyNameAuthorize & "  CompanyNo  From CompanyAccount  Order By  CompanyNo "

            RS = Nothing
            ' Conn is only a placeholder; SA000_設定連線 replaces it with the opened connection.
            Conn = True

            RS = SA000_設定連線(CompStr, Conn)

            Do While RS.READ
                If NoNull(RS("CompanyNo")) <> "" Then

                    Combox.Items.Add(NoNull(RS("CompanyNo")))

                End If

            Loop
            RS.CLOSE()
            Conn.Close()

            If ComNo <> "" Then Combox.Text = ComNo Else If Combox.Items.Count > 0 Then Combox.Text = Combox.Items.Item(0)


        Catch ex As Exception
            MsgBox(ex.Message & "模組: 載入公司清單")
        End Try
    End Sub
    ''' <summary>
    ''' Reads the CompanyCode entry of the SystemSet section and turns its FValue into a company
    ''' count through 還原公司授權數. The result is at least 1: a missing row, a rejected code or a decoded
    ''' 0 all give 1.
    ''' </summary>
    Function 取得公司授權數() As Short
        Dim CompStr As String
        Dim RS, Conn As Object

        取得公司授權數 = 1
        RS = Nothing : Conn = Nothing

        Dim Sectionname, SetName As String

        CompStr = "SELECT Top 1 SectionName , SetName , FValue , Description , Tsn FROM SystemSet  WHERE  SectionName='SystemSet' AND SetName ='CompanyCode'"

        RS = SA000_設定連線(CompStr, Conn)
        If RS.read Then
            取得公司授權數 = 還原公司授權數(NoNull(RS("FValue")))
            If 取得公司授權數 = 0 Then 取得公司授權數 = 1
        Else
            取得公司授權數 = 1
        End If
        RS.CLOSE()
        Conn.CLOSE()
    End Function

    ''' <summary>
    ''' Checks and decodes a licence code laid out as a three-character prefix, a payload, a hyphen
    ''' and a check value. It returns 0 when the prefix is not "PWD" or when the check value differs
    ''' from 檢驗碼 of the payload. Otherwise the payload goes through TDecoding, and the number after
    ''' the first hyphen of that result is returned. Example layout: in "PWDabc-123" the hyphen is
    ''' at position 7, the payload is "abc" and the check value is "123".
    ''' </summary>
    Function 還原公司授權數(ByVal ft As String) As Short
        Dim pstr, LicStr, a3 As String
        Dim N1 As Short
        Dim CompnyCCN, CompnyP, VKEY As String
        Dim CSF As Short

        Try
            CSF = InStr(ft.Trim, "-")
            LicStr = Right(ft.Trim, Len(ft.Trim) - CSF)
            VKEY = Left(ft, 3)

            ' When the code has no hyphen, CSF is 0 and Mid gets a negative length; that throws,
            ' and the handler below returns 0.
            CompnyCCN = Mid(ft, 4, CSF - 4)
            If VKEY <> "PWD" Then Return 0
            If 檢驗碼(CompnyCCN) <> LicStr Then Return 0

            pstr = TDecoding(CompnyCCN, "LICENSE_DECODE_KEY")
            CSF = InStr(pstr.Trim, "-")

            CompnyP = Left(pstr, CSF - 1)
            a3 = Right(pstr, Len(pstr) - CSF)
            ' A non-numeric or zero number part gives 0. A number too large for Short fails when
            ' it is converted on return, and the handler reports it and returns 0.
            If Val(a3) = 0 Then Return 0
            Return Val(a3)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "模組: 還原公司授權碼。")
            Return 0
        End Try
    End Function
    ''' <summary>
    ''' Fills Combox with the distinct non-blank ProductNo values of D005_ProductManager in
    ''' ascending order, through SA000_設定連線.
    ''' </summary>
    Sub 取得產品代號清單(ByVal Combox As ComboBox, Optional ByVal FactoryName As String = "")
        Combox.Items.Clear()
        Dim RS, Conn As Object
        Dim CompStr As String
        Try


            CompStr = "Select Distinct  ProductNo From D005_ProductManager Order By  ProductNo"


            Conn = Nothing
            RS = Nothing

            RS = SA000_設定連線(CompStr, Conn)

            Do While RS.read
                If NoNull(RS("ProductNo")) <> "" Then

                    Combox.Items.Add(NoNull(RS("ProductNo")))

                End If

            Loop
            RS.close()
            Conn.Close()

            Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message)


        End Try

    End Sub
    ''' <summary>
    ''' Late-bound variant for any control that exposes Items: lists the distinct non-blank values
    ''' of FieldName from TabName in sorted order. FieldName and TabName go into the SQL as written,
    ''' so they must be valid identifiers for the active database. There is no handler here, so an
    ''' error while reading reaches the caller, while a failing query only yields an empty list.
    ''' </summary>
    Sub 載入單一欄位清單(ByVal Combox As Object, ByVal TabName As String, ByVal FieldName As String)
        Combox.Items.Clear()
        Dim RS As Object = Nothing
        Dim Conn As Object = Nothing
        Dim CompStr As String

        CompStr = "Select Distinct " & FieldName & " From " & TabName & " Order By " & FieldName



        RS = SA000_設定連線(CompStr, Conn)

        Do While RS.READ
            If NoNull(RS(FieldName)) <> "" Then Combox.Items.Add(NoNull(RS(FieldName)))

        Loop
        RS.close()
        Conn.Close()

        RS = Nothing
        Exit Sub


    End Sub
    ''' <summary>
    ''' Stores a value in SystemOptionSet under KeyName fname, updating the row if it exists and
    ''' inserting one otherwise. LorS 0 targets the FValue column and any other value targets
    ''' LongValue. Single quotes in both arguments are doubled before they enter the SQL. The reader
    ''' and connection used for the existence check are closed before SqlCommandFun runs the chosen
    ''' statement on its own connection. Only the FValue insert trims the value; updates store it as
    ''' given.
    ''' </summary>
    Sub WriteLongSet(ByVal fname As String, ByVal FValue As String, ByVal LorS As Integer)
        Try


            Dim RS, Conn As Object
            Dim Selstr As String
            Conn = Nothing : RS = Nothing
            Selstr = ""
            fname = Replace(fname, "'", "''")
            FValue = Replace(FValue, "'", "''")
            If LorS = 0 Then 'LorS as FVALUE  or longvalue
                Selstr = "SELECT TOP 1 FValue FROM SystemOptionSet  WHERE KeyName='" & fname & "'"
                RS = SA000_設定連線(Selstr, Conn)
                If RS.read Then
                    Selstr = "UPDATE SystemOptionSet SET FValue ='" & FValue & "'  WHERE KeyName='" & fname & "'"
                Else
                    Selstr = "INSERT INTO SystemOptionSet (KeyName,FValue) VALUES ('" & fname & "','" & Trim(FValue) & "')"
                End If
            Else
                Selstr = "SELECT TOP 1 LongValue FROM SystemOptionSet  WHERE KeyName='" & fname & "'"
                RS = SA000_設定連線(Selstr, Conn)
                If RS.read Then
                    Selstr = "UPDATE SystemOptionSet SET LongValue ='" & FValue & "'  WHERE KeyName='" & fname & "'"
                Else
                    Selstr = "INSERT INTO SystemOptionSet (KeyName,LongValue) VALUES ( '" & fname & "' , '" & FValue & "' ) "
                End If
            End If



            RS.CLOSE()
            Conn.CLOSE()

            SqlCommandFun(Selstr)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "模組:WriteLongSet")
        End Try

    End Sub
    ''' <summary>
    ''' Counts the rows of TableName. It returns True, with a message, only when TryVerFlag is False
    ''' and the count exceeds MaxRows; otherwise it returns False, including when the count fails.
    ''' Example: with MaxRows 100, a count of 101 reaches the limit, but exactly 100 does not,
    ''' because the test is strictly greater than.
    ''' </summary>
    Public Function 驗證總筆數(ByVal TableName As String, ByVal MaxRows As Integer) As Boolean

        Try
            Dim SelStr = "SELECT count(*) AS T0   FROM " & TableName
            Dim MaxRow As Boolean = False

            Dim RS, conn As Object : Dim TotalRows As Long = 0
            conn = True : RS = Nothing


            RS = SA000_設定連線(SelStr, conn)
            If RS.READ = True Then
                TotalRows = Val(RS("T0"))
            End If
            RS.CLOSE()
            conn.CLOSE()

            If TryVerFlag = False Then
                If TotalRows > MaxRows Then
                    MaxRow = True
                    MsgBox("抱歉，本功能試用筆數已滿。")
                End If
            End If


            Return MaxRow

        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "模組:總筆數")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Gives a ToolTip one balloon style: info icon, blue text on the fixed background colour
    ''' below, with animation and fading turned on.
    ''' </summary>
    Public Sub 工具提示樣式(ByVal ToolTips As ToolTip)


        With ToolTips
            .IsBalloon = True
            .BackColor = Color.FromArgb(255, 233, 233, 182)
            .ForeColor = Color.Blue
            .ToolTipIcon = System.Windows.Forms.ToolTipIcon.Info
            .UseAnimation = True
            .UseFading = True
            .UseAnimation = True
        End With

    End Sub

    ''' <summary>
    ''' Runs ST on a new connection and returns the first column of its first row as a Long, for
    ''' queries such as SELECT COUNT(*). If no row comes back, the function ends without a Return
    ''' and yields 0. The Using blocks dispose the connection even on the early Return inside them.
    ''' There is no error handler, so connection or query errors reach the caller.
    ''' </summary>
    Public Function 取得總筆數(ByVal ST As String) As Long
        '建立連接
        If SqlVerFlag = True Then
            Using scn = New SqlConnection(PwsSourceString)
                scn.Open()
                '建立命令
                Dim cmd = New SqlCommand(ST, scn)
                cmd.ExecuteNonQuery()
                '傳回結果
                Dim dr = cmd.ExecuteReader()
                If dr.Read Then
                    ' Val after NoNull turns a NULL result into 0 and parses numeric text, so a
                    ' COUNT of 42 returns 42.
                    Return Val(NoNull(dr.Item(0)))
                End If
                cmd = Nothing
                dr = Nothing
            End Using
        Else
            Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

            aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

            aOleDbConnectionStringBuilder.DataSource = PwsSourceString

            Using scn = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)

                scn.Open()

                '建立命令
                Dim cmd = New OleDb.OleDbCommand(ST, scn)
                cmd.ExecuteNonQuery()
                '傳回結果
                Dim dr = cmd.ExecuteReader()
                If dr.Read Then
                    Return Val(NoNull(dr.Item(0)))
                End If
                cmd = Nothing
                dr = Nothing
            End Using
        End If
    End Function
    ''' <summary>
    ''' Produces the same list as 載入單一欄位清單, but is typed to ComboBox and wrapped in a handler that
    ''' reports errors with MessageBox.
    ''' </summary>
    Sub 載入欄位清單(ByVal Combox As ComboBox, ByVal TableName As String, ByVal FieldName As String)
        Combox.Items.Clear()
        Dim RS, conn As Object
        Dim CompStr As String
        CompStr = "SELECT DISTINCT " & FieldName & " FROM " & TableName & " ORDER BY " & FieldName
        RS = Nothing : conn = Nothing

        Try

            RS = SA000_設定連線(CompStr, conn)


            Do While RS.Read
                If NoNull(RS(FieldName)) <> "" Then
                    Combox.Items.Add(NoNull(RS(FieldName)))

                End If

            Loop


            conn.Close()

            RS = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Executes a statement such as INSERT, UPDATE or DELETE on its own connection and returns True
    ''' on success, or False after showing the error. ExecuteScalar runs the statement and discards
    ''' any first value it returns. In SQL Server mode the failing statement text is shown with the
    ''' message.
    ''' </summary>
    Function SqlCommandFun(ByVal ST As String) As Boolean

        Dim b As Boolean
        Dim sqlsrt As String

        If SqlVerFlag = True Then
            Try

                Using sqlCon = New SqlConnection(PwsSourceString)
                    sqlCon.Open()
                    Dim cmd As New SqlCommand()
                    cmd.Connection = sqlCon
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = ST
                    cmd.ExecuteScalar()                 'INSERT資料
                    cmd.Dispose()
                    sqlCon.Close()

                End Using

                Return True
            Catch ex As Exception
                MsgBox(ex.Message & vbCrLf & ST)
                Return False
            End Try
        Else
            Try

                Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

                aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

                aOleDbConnectionStringBuilder.DataSource = PwsSourceString

                Using sqlCon = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)
                    sqlCon.Open()
                    Dim cmd As New OleDbCommand()
                    cmd.Connection = sqlCon
                    cmd.CommandType = CommandType.Text
                    cmd.CommandText = ST
                    cmd.ExecuteScalar()                 'INSERT資料
                    cmd.Dispose()
                    sqlCon.Close()

                End Using

                Return True
            Catch ex As Exception
                MsgBox(ex.Message)
                Return False
            End Try


        End If


    End Function
    ''' <summary>
    ''' Fills Combox with the distinct non-blank ProductNo values of D006_ProductStock_Details in
    ''' sorted order. It opens its own connection rather than using SA000_設定連線 and reports errors in
    ''' a message box.
    ''' </summary>
    Sub Get產品庫存品號清單(ByVal Combox As ComboBox, Optional ByVal FactoryName As String = "")
        Combox.Items.Clear()
        Dim SqlStr As String

        SqlStr = "Select Distinct D006_ProductStock_Details.ProductNo From D006_ProductStock_Details Order By D006_ProductStock_Details.ProductNo"

        Try
            If SqlVerFlag = True Then
                Using scn = New SqlConnection(PwsSourceString)
                    scn.Open()
                    Dim SqlCommand = New SqlCommand(SqlStr, scn)
                    SqlCommand.ExecuteNonQuery()

                    Dim dr = SqlCommand.ExecuteReader()
                    Do While dr.Read

                        If NoNull(dr("ProductNo")) <> "" Then
                            Combox.Items.Add(NoNull(dr("ProductNo")))
                        End If

                    Loop
                    scn.Close()
                    dr = Nothing

                End Using
            Else
                Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

                aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

                aOleDbConnectionStringBuilder.DataSource = PwsSourceString

                Using scn = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)
                    scn.Open()


                    Dim SqlCommand = New OleDbCommand(SqlStr, scn)

                    Dim dr = SqlCommand.ExecuteReader()

                    Do While dr.Read

                        If NoNull(dr("ProductNo")) <> "" Then
                            Combox.Items.Add(NoNull(dr("ProductNo")))
                        End If

                    Loop
                    scn.Close()
                    dr = Nothing

                End Using
            End If

        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub
    ''' <summary>
    ''' Fills Combox with every EL121 value of D041_Customer_MAIN in order and shows the wait cursor
    ''' while loading. The query already filters null and empty names, so the loop has no blank
    ''' check. Repeated names are kept, because the query has no DISTINCT.
    ''' </summary>
    Public Sub LoadCustomNameToCombox(ByRef Combox As ComboBox)


        Dim Rs, Conn As Object
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        Dim Cbid As String

        Combox.Items.Clear()

        Rs = Nothing
        Conn = Nothing

        Cbid = "Select D041_Customer_MAIN.EL121 From D041_Customer_MAIN where (el121 is not null and el121 <> '' ) Order By D041_Customer_MAIN.EL121"
        Rs = SA000_設定連線(Cbid, Conn)

        Do While Rs.read
            Combox.Items.Add(NoNull(Rs("EL121")))
        Loop

        Rs.close()
        Conn.close()

        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default

    End Sub
    ''' <summary>
    ''' Computes the check value compared in 還原公司授權數. For positions 1, 3, 5 and so on up to the
    ''' trimmed length, it adds Asc of Left(Ft, BK) to a Short and returns the total as a string.
    ''' Once the total passes 32767, the Short raises an overflow error, which the caller's handler
    ''' turns into 0.
    ''' </summary>
    Function 檢驗碼(ByVal Ft As String) As String
        Dim CheckStr As String
        Dim M1 As Short = 0
        Dim BK As Integer

        M1 = 0
        For BK = 1 To Len(Ft.Trim) Step 2

            M1 = M1 + Asc(Left(Ft, BK))
        Next

        Return M1
    End Function
    ''' <summary>
    ''' Creates a Simple3Des keyed with Decode and returns its DecryptData of Txt; any exception
    ''' from either call reaches the caller.
    ''' </summary>
    Function TDecoding(ByVal Txt As String, ByVal Decode As String) As String
        Dim DecodeStr As Simple3Des = New Simple3Des(Decode)
        Return DecodeStr.DecryptData(Txt)
    End Function
    ''' <summary>
    ''' Shows a message box describing the factory whose EL112 equals Fn. The first matching row
    ''' supplies the ID, name, contact, phones, fax, address and payment account, and each further
    ''' row read adds one contact line, up to 25. Blank Fn returns at once, and no match shows a
    ''' not-found message.
    ''' </summary>
    Sub Showfactorydata(ByRef Fn As String)
        If Fn.Trim = "" Then Exit Sub
        Dim RS, Conn As Object
        Dim Selstr, ReturnStr As String
        Dim IDX As Short
        IDX = 0
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
        ' Fn is trimmed and its single quotes doubled; the Nstring prefix goes directly before the
        ' opening quote of the literal.
        Selstr = "Select D042_Factory_Main.* From D042_Factory_Main Where (D042_Factory_Main.EL112 = " & Nstring & "'" & Replace(Trim(Fn), "'", "''") & "' ) Order By D042_Factory_Main.EL112"

        RS = Nothing
        Conn = True
        RS = SA000_設定連線(Selstr, Conn)
        If RS.read Then
            ReturnStr = "廠商編號 : " & RS("FacID") & vbCrLf & "廠商: " & RS("el112") & vbCrLf & " 聯絡人: " & RS("ContactPerson") & vbCrLf & "電話: " & RS("el1113") & vbCrLf & "行動電話: " & ": " & RS("MobilePhone") & vbCrLf & "傳真: " & RS("el1114") & vbCrLf & "地址: " & RS("el1111") & vbCrLf & "付款帳號:" & NoNull(RS("EL1110"))
            SA000_設定連線(Selstr, Conn)
            IDX = 0

            Do While RS.read
                IDX = IDX + 1
                ' IDX rises before this test, so at most 25 extra contact lines are appended.
                If IDX > 25 Then Exit Do


                ReturnStr = ReturnStr & vbCrLf & RS("ContactPerson") & ": " & "分機:" & RS("Extension") & "電話: " & RS("Telephone") & "行動電話" & ": " & RS("CellPhone")
            Loop
            MsgBox(ReturnStr)
        Else
            MsgBox("無此資料")
        End If

        RS.clOSE()
        Conn.close()
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
    End Sub

    ''' <summary>
    ''' Returns InitialQuantity from the D007_MaterialManagement row whose MaterialNo equals
    ''' ProductNo, with quotes doubled. It returns 0 when there is no such row or the value is null.
    ''' </summary>
    Function 取得物料期初數量(ByVal ProductNo As String) As Decimal
        Dim RS As Object
        Dim Conn As Object = Nothing
        Dim SelStr As String = "SELECT   InitialQuantity  FROM  D007_MaterialManagement   WHERE  MaterialNo ='" & Replace(ProductNo, "'", "''") & "'"

        RS = SA000_設定連線(SelStr, Conn)
        If RS.read Then
            取得物料期初數量 = Val(NoNull(RS("InitialQuantity")))
        Else
            取得物料期初數量 = 0
        End If
        RS.CLOSE()
        Conn.CLOSE()
    End Function

    ''' <summary>
    ''' Returns the day before DA by rebuilding the date text from its parts. On the first of
    ''' January it gives the last day of the previous year. On the first of any other month it gives
    ''' EndOfMonth of the previous month. On any other day it gives the day number minus one in the
    ''' same month. Example: the first of March leads to EndOfMonth of year/2/01, the last day of
    ''' February, whatever its length.
    ''' </summary>
    Public Function 取得前一天(ByVal DA As Date) As Date
        If Val(Format(DA, "dd")) - 1 = 0 Then 'dd=1

            If Val(Format(DA, "MM")) - 1 = 0 Then  'mm =1

                Return CDate(Val(Format(DA, "yyyy")) - 1 & "/12/31")
            Else
                Return CDate(EndOfMonth(Format(DA, "yyyy") & "/" & Val(Format(DA, "MM")) - 1 & "/01"))
            End If
        Else
            Return CDate(Format(DA, "yyyy/MM/") & Val(Format(DA, "dd")) - 1)

        End If
    End Function
    ''' <summary>
    ''' Converts any database value to trimmed text: DBNull and Nothing give "", anything else goes
    ''' through Trim, and a value that cannot become a string also gives "". Callers rely on it so
    ''' that a null column compares equal to "".
    ''' </summary>
    Public Function NoNull(ByVal CSTRS) As String

        Try

            If IsDBNull(CSTRS) Or CSTRS Is Nothing Then Return ""

            Return Trim(CSTRS)
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Public Function EndOfMonth(ByVal D) 'Purpose: Returns the last day of the month containing D.
        ' DateSerial treats day 0 as the last day of the month before, so month + 1 with day 0
        ' lands on the last day of D's own month. For month 12, month 13 first rolls into January
        ' of the next year, and day 0 gives 31 December.
        EndOfMonth = DateSerial(Year(D), Month(D) + 1, 0)
    End Function

    ''' <summary>
    ''' Maps a process index from 0 to 5 to its label; any other index gives "".
    ''' </summary>
    Function 取得類別(ByVal TypeIdx As Short) As String
        Dim typestr As String = ""
        Select Case TypeIdx
            Case 0
                typestr = "上光"
            Case 1
                typestr = "裱紙"
            Case 2
                typestr = "軋型"
            Case 3
                typestr = "貼糊"
            Case 4
                typestr = "裝裁"
            Case 5
                typestr = "其他"
        End Select
        Return typestr
    End Function
    ''' <summary>
    ''' Returns the Fvalue of the SystemSet row matching SectionName and SetName, or Defou when no
    ''' row matches. A matching row with an empty or null Fvalue returns "" rather than the default.
    ''' Quotes in both keys are doubled; the ByRef arguments are not changed.
    ''' </summary>
    Function GetSystemSetting(ByRef SectionName As String, ByRef SetName As String, ByRef Defou As String) As String
        Dim RS, conn As Object
        Dim ctty, Selstr As String
        ctty = Defou
        Selstr = "SELECT SystemSet.* from SystemSet WHERE SectionName ='" & Replace(SectionName, "'", "''") & "' AND SetName ='" & Replace(SetName, "'", "''") & "'"
        RS = Nothing : conn = Nothing
        RS = SA000_設定連線(Selstr, conn)
        If RS.read Then
            ctty = NoNull(RS("Fvalue"))
        End If
        RS.close()
        conn.close()
        Return ctty
    End Function

    ''' <summary>
    ''' Reports whether the current UserName holds one permission for either of two item names. The
    ''' three supervisor names below get everything without a query. Otherwise a row in
    ''' D001_Jurisdiction_Details for this user, with Item1 or Item2 and the permission column equal
    ''' to 1, grants the permission. ShowMessage controls the refusal message, and errors give
    ''' False.
    ''' </summary>
    Public Function GetUserAdmission(ByVal Item1 As String, ByVal Item2 As String, ByVal Admission As String, ByVal ShowMessage As Boolean) As Boolean
        Dim rs, conn As Object
        Dim select_str As String
        Dim my_recordcount As Integer

        Try
            ' Accepts the Chinese label or the column name and normalises it, so "iEdit" becomes
            ' iWrite. An unlisted value passes through unchanged and is used directly as the
            ' column name in the query.
            Select Case Admission
                Case "讀", "iRead"
                    Admission = "iRead"
                Case "新增", "iAddNew"
                    Admission = "iAddNew"
                Case "寫", "iEdit", "iWrite"
                    Admission = "iWrite"
                Case "刪除", "iDelete"
                    Admission = "iDelete"
                Case "列印", "iPrint"
                    Admission = "iPrint"
                Case "核准", "Approbation"
                    Admission = "Approbation"

            End Select

            ' These names are compared exactly against the global UserName.
            If UserName = "總監督" Or UserName = "总监督" Or UserName = "admin" Then
                Return True
            End If
            GetUserAdmission = False
            ' The two ItemName alternatives are parenthesised so the OR stays inside the user and
            ' permission conditions.
            select_str = "Select top 1 D001_Jurisdiction_Details.* From D001_Jurisdiction_Details Where (D001_Jurisdiction_Details.UserName = '" & Replace(UserName, "'", "''") & "' ) And (D001_Jurisdiction_Details.ItemName = '" & Replace(Item1, "'", "''") & "'  OR D001_Jurisdiction_Details.ItemName = '" & Replace(Item2, "'", "''") & "' ) AND " & Admission & "=1"
            conn = Nothing
            rs = SA000_設定連線(select_str, conn)
            If rs.reAd = True Then
                GetUserAdmission = True
            Else
                GetUserAdmission = False
                If ShowMessage = True Then
                    MsgBox("抱歉! 您的權限不足以執行此功能，請向您的系統管理員諮詢。" & vbCrLf & "權限項目: " & Item1)
                End If
            End If

            rs.CLOSE()
            conn.CLOSE()

            Return GetUserAdmission
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "模組: GetUserAdmission")
            GoTo ext
        End Try
ext:
        Return False
    End Function

    ''' <summary>
    ''' Decides whether the caret position ScrStar in a multi-line TextBox sits after a fresh final
    ''' line. It needs at least one CRLF and text that is not all spaces, and ScrStar 0 stands for
    ''' the text length. It returns True only when the text ends with CRLF and ScrStar exceeds the
    ''' length of the text without its final LF, with surrounding whitespace trimmed. Example: "abc"
    ''' &amp; vbCrLf has length 5 and trims to "abc", length 3. ScrStar 4 or 5 then passes, but 3
    ''' fails.
    ''' </summary>
    Public Function MemoFieldEnter(ByRef AText As TextBox, ByVal ScrStar As Integer) As Boolean
        Dim AText1 As String = ""
        With AText
            If InStrRev(.Text, vbCrLf) = 0 Or Trim(.Text) = "" Then Return False


            If Microsoft.VisualBasic.Right(.Text, 2) = vbCrLf Then AText1 = Microsoft.VisualBasic.Left(.Text, Len(.Text) - 1)
            If ScrStar = 0 Then ScrStar = Len(.Text)

            If ScrStar <= Len(AText1.Trim) Then Return False


            ' InStrRev finds the CR of the last CRLF, so this remainder starts with its LF and has
            ' length 1 only when the text ends with the line break.
            If Not (Len(Microsoft.VisualBasic.Right(AText.Text, Len(AText.Text) - InStrRev(AText.Text, vbCrLf))) = 1) Then Return False

            Return True
        End With
    End Function

    ''' <summary>
    ''' Writes objRst to a new Excel workbook through Office interop. Row 1 holds the column names,
    ''' bold, coloured and boxed, and each data row follows one row lower, every value written as
    ''' text through ToString. DoEvents keeps the form painting while cells are written. SavePath
    ''' gets ".Xls" appended only when it contains no "." at all. Excel is closed and quit on both
    ''' the success and the failure path.
    ''' </summary>
    Public Sub SaveAsExcel(ByVal objRst As DataTable, ByRef SavePath As String, ByVal ToolStripProgressBar As ToolStripProgressBar)
        Dim xlsApp As Microsoft.Office.Interop.Excel.Application
        Dim xlsBooks As Microsoft.Office.Interop.Excel.Workbook
        Dim xlsSheet As Microsoft.Office.Interop.Excel.Worksheet
        Dim i As Integer, j As Integer = 0, C As Short = 0, R As Short = 0
        Dim RowNo As Integer
        Dim filetype As String
        System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

        xlsApp = New Microsoft.Office.Interop.Excel.ApplicationClass
        xlsApp.Interactive = True
        xlsApp.Visible = False
        xlsApp.WindowState = Microsoft.Office.Interop.Excel.XlWindowState.xlMaximized
        xlsBooks = xlsApp.Workbooks.Add
        xlsSheet = xlsBooks.Worksheets.Add
        Try

            R = 1
            j = 0
            ' Example: 3 columns and 10 rows give a maximum of 33. The header loop counts 3 in j
            ' without moving the bar, and the 30 data cells then carry it from 4 to 33.
            ToolStripProgressBar.Maximum = objRst.Columns.Count * (objRst.Rows.Count + 1)
            For i = 0 To objRst.Columns.Count - 1
                xlsSheet.Cells(1, R).Value = objRst.Columns(i).ColumnName.ToString

                xlsSheet.Cells(1, R).Interior.ColorIndex = 33
                xlsSheet.Cells(1, R).Font.Bold = True
                xlsSheet.Cells(1, R).BorderAround(Microsoft.Office.Interop.Excel.XlLineStyle.xlContinuous)
                R = R + 1
                j = j + 1
                Application.DoEvents()
            Next i

            C = 1
            For RowNo = 0 To objRst.Rows.Count - 1

                R = 0
                For i = 0 To objRst.Columns.Count - 1
                    ' C starts at 1 and rises with RowNo, so Rows(C - 1) is the current row and C
                    ' + 1 is its sheet row, one below the header; R and i step together across the
                    ' columns.
                    xlsSheet.Cells(C + 1, i + 1).Value = objRst.Rows(C - 1)(R).ToString


                    R = R + 1
                    j = j + 1

                    ToolStripProgressBar.Value = j
                    Application.DoEvents()
                Next i
                C = C + 1
            Next RowNo
            R = 1
            filetype = "xls"


            If InStr(1, SavePath, ".") = 0 Then SavePath = SavePath & ".Xls"
            xlsSheet.SaveAs(SavePath)
            xlsBooks.Close()
            xlsApp.Quit()
            xlsSheet = Nothing : xlsBooks = Nothing : xlsApp = Nothing

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            MsgBox("轉存完畢")

            Exit Sub


        Catch ex As Exception

            MsgBox("匯出失敗，原因如下：" & vbCrLf & vbCrLf & ex.Message & vbCrLf & "確認您有安裝 Office、Office已經註冊啟動。 ", MsgBoxStyle.Critical, "匯出失敗")

            xlsBooks.Close()
            xlsApp.Quit()
            xlsSheet = Nothing : xlsBooks = Nothing : xlsApp = Nothing

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            Exit Sub

        End Try

    End Sub

    ''' <summary>
    ''' Returns the largest value of Fn in TN as an Integer, read through Val so that a NULL maximum
    ''' becomes 0. If the reader returns no row, a message is shown and the start number is built
    ''' from the current year minus 1911, the two-digit month and "000".
    ''' </summary>
    Public Function GetNoMax(ByRef TN As String, ByRef Fn As String) As Integer
        Dim RS, Conn As Object
        Dim SelStr, rstr As String
        GetNoMax = 0


        SelStr = "Select Max(" & Fn & ") As MAXno  From " & TN

        Conn = Nothing
        RS = Nothing

        RS = SA000_設定連線(SelStr, Conn)
        If RS.READ Then
            GetNoMax = Val(NoNull(RS("MAXno")))
        Else : MsgBox("無資料,單據編號從本月份開始編號") : GetNoMax = Val((Format(Now, "yyyy") - 1911) & Format(Now, "MM") & "000")

        End If

        RS.close()
        Conn.close()


    End Function

    ''' <summary>
    ''' Fills Combox with factory names (EL112) from D042_Factory_Main, optionally limited to one
    ''' trade. FactoryName "all", "All" or "" lists every factory. Known trade names map to fixed
    ''' groups of EL110 or BusinessTerms values. Any other name matches EL110 exactly, or a flag
    ''' column of that name equal to 1. When the filtered query reads no rows, the full list is
    ''' loaded instead.
    ''' </summary>
    Sub LoadFactoryNameToComboxa(ByRef Combox As Object, Optional ByRef FactoryName As String = "")

        Dim RS, Conn As Object
        Dim CompStr, FX As String
        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor


            Combox.Items.Clear()

            Dim TradeWhere As String = ""


            Dim StatusAnd As String = ""

            Dim StatusWhere As String = ""

            ' GetSetting reads the per-user VB settings store under the assembly name, defaulting
            ' to 0. A value of 1 keeps only the two listed status values, while 0 or any other
            ' value leaves both status filters empty.
            Select Case Val(GetSetting(My.Application.Info.AssemblyName, "WorkSeting", "NoShowFactoryList", 0))
                Case 0  ' "顯示所有廠商"

                    StatusAnd = ""
                    StatusWhere = ""

                Case 1  '不顯示已刪除之廠商
                    StatusAnd = " And ( D042_Factory_Main.廠商狀況 = '現用廠商' OR D042_Factory_Main.廠商狀況 = '次常用廠商') "
                    StatusWhere = " Where  ( D042_Factory_Main.廠商狀況 = '現用廠商' OR D042_Factory_Main.廠商狀況 = '次常用廠商') "


            End Select


            Conn = Nothing

            RS = Nothing
            CompStr = ""

            If FactoryName = "all" Or FactoryName = "All" Or FactoryName = "" Then
                CompStr = "Select D042_Factory_Main.FacID ,D042_Factory_Main.el112 From D042_Factory_Main " & StatusWhere & " Order by el112"
            Else

                FX = Trim(FactoryName)

                If FX = "印前" Then
                    TradeWhere = "(EL110 = '印前' or EL110 = '設計' or EL110 = '製稿' or EL110 = '完稿' or EL110 = '攝影' or  EL110 = '分色' or EL110 = '製版')  OR ( BusinessTerms = '印前' or BusinessTerms  = '設計' or BusinessTerms  = '製稿' or  BusinessTerms  = '完稿' or BusinessTerms = '攝影' or BusinessTerms  = '分色' or BusinessTerms  = '製版' ) "

                ElseIf FX = "製版" Then

                    TradeWhere = " (EL110 = '製版' or BusinessTerms = '製版')   "

                ElseIf FX = "用紙" Or FX = "紙行" Or FX = "紙張" Or FX = "紙廠" Then
                    TradeWhere = " (EL110 = '用紙' or EL110 = '紙行' or EL110 = '紙張' or EL110 = '紙廠') or  (BusinessTerms = '用紙' or BusinessTerms = '紙行' or BusinessTerms = '紙張' or BusinessTerms = '紙廠' )"

                ElseIf FX = "印刷" Then
                    TradeWhere = " (EL110 = '印刷' or BusinessTerms= '印刷' )   "

                ElseIf FX = "上光" Then
                    TradeWhere = " (EL110 = '上光' or  BusinessTerms='上光')   "

                ElseIf FX = "刀模" Then
                    TradeWhere = " (EL110 = '刀模' or  BusinessTerms='刀模')   "


                ElseIf FX = "裱紙" Or FX = "對錶" Then
                    TradeWhere = " (EL110 = '裱紙' or EL110 = '對裱' or  BusinessTerms= '裱紙' or  BusinessTerms = '對裱')   "

                ElseIf FX = "軋型" Or FX = "軋盒" Then
                    TradeWhere = " (EL110 = '軋盒' or EL110 = '軋型' or BusinessTerms='軋型' OR BusinessTerms='軋盒') "

                ElseIf FX = "糊盒" Or FX = "貼糊" Then
                    TradeWhere = " (  EL110 = '糊盒' or  EL110 = '貼糊' OR BusinessTerms = '糊盒' or BusinessTerms = '貼糊' ) "

                ElseIf FX = "裝訂" Or FX = "裝裁" Then
                    TradeWhere = " (EL110 = '裝訂' or EL110 = '裝裁'  OR BusinessTerms= '裝訂' or BusinessTerms= '裝裁'  ) "

                ElseIf FX = "其他" Then
                    TradeWhere = " (EL110 = '其他' or  BusinessTerms = '其他' )   "

                ElseIf FX = "貨運" Then
                    TradeWhere = " (EL110 = '貨運' or  BusinessTerms='貨運')   "
                ElseIf FX = "網路合版" Then
                    TradeWhere = " (EL110 = '網路合版' or  EL110 = '印刷' or EL110 = '其他' or  EL110 = '裝裁') OR  ( BusinessTerms = '網路合版' or BusinessTerms = '印刷' or BusinessTerms = '其他' or  BusinessTerms = '裝裁')"
                Else
                    ' The name is also used as a bracketed column name, with "]" doubled. If no
                    ' such column exists, the query fails, SA000_設定連線 returns an empty reader and
                    ' the fallback below loads the full list.
                    TradeWhere = "(EL110 = '" & Replace(Trim(LTrim(FactoryName)), "'", "''") & "' or D042_Factory_Main.[" & Replace(FX, "]", "]]") & "]=1)"

                End If
                ' TradeWhere is parenthesised because several groups join EL110 and BusinessTerms
                ' tests with OR; without the parentheses, StatusAnd would bind only to the last OR
                ' term.
                CompStr = "Select  D042_Factory_Main.* From  D042_Factory_Main Where (" & TradeWhere & ") " & StatusAnd & "    Order by el112"
            End If
            RS = SA000_設定連線(CompStr, Conn)

            System.Windows.Forms.Application.DoEvents()
            Dim h As Integer = 0

            Do While RS.read
                h = h + 1
                If NoNull(RS("EL112")) <> "" Then Combox.Items.Add(NoNull(RS("EL112")))
                System.Windows.Forms.Application.DoEvents()
                Combox.BringToFront()
            Loop
            ' h counts every row read, blank names included, so the fallback runs only when the
            ' filter matched no row at all.
            If h = 0 Then
                CompStr = "Select D042_Factory_Main.FacID ,D042_Factory_Main.el112 From D042_Factory_Main " & StatusWhere & " Order by el112"


                RS.close()
                Conn.close()
                RS = SA000_設定連線(CompStr, Conn)

                Do While RS.read
                    h = h + 1
                    If NoNull(RS("EL112")) <> "" Then Combox.Items.Add(NoNull(RS("EL112")))
                    System.Windows.Forms.Application.DoEvents()
                    Combox.BringToFront()
                Loop
            End If

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
            RS.close()
            Conn.close()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "位置在: 載入分類廠商名單")
        End Try
    End Sub


    ''' <summary>
    ''' Follows the same open, run and return-reader steps as SA000_設定連線, but against
    ''' PictureSourceString and without an error handler, so failures throw to the caller. The
    ''' caller owns the returned reader and the connection passed back in conn.
    ''' </summary>
    Function SA000_設定連線Picture(ByVal A As String, ByRef conn As Object) As Object
        Dim Rs As Object
        Dim SqlCommand As Object
        If SqlVerFlag = True Then

            conn = New SqlConnection(PictureSourceString)
            conn.Open()

            SqlCommand = New SqlCommand(A, CType(conn, SqlConnection))
            SqlCommand.ExecuteNonQuery()
            Rs = SqlCommand.ExecuteReader()
        Else
            Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

            aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

            aOleDbConnectionStringBuilder.DataSource = PictureSourceString

            conn = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)
            conn.Open()

            SqlCommand = New OleDbCommand(A, CType(conn, OleDbConnection))
            SqlCommand.ExecuteNonQuery()
            Rs = SqlCommand.ExecuteReader()
        End If
        SqlCommand = Nothing
        Return Rs
    End Function

    ''' <summary>
    ''' Returns True when some row of TabName, other than the one whose TsnName equals TsnValue,
    ''' already holds CheckValue in FieldName; this lets an edited record keep its own number.
    ''' Example: CheckValue "A01" with TsnValue 5 counts as a duplicate only if a row holding 'A01'
    ''' has a key other than 5. Errors show a message and return False.
    ''' </summary>
    Public Function 編號是否重複(ByVal CheckValue As String, ByVal FieldName As String, ByVal TabName As String, ByVal TsnValue As Long, ByVal TsnName As String) As Boolean
        Dim Conn As Object = True
        Dim RS As Object

        Dim SelStr As String
        SelStr = "SELECT TOP 1 " & FieldName & " FROM " & TabName & " WHERE (" & FieldName & "  ='" & Replace(CheckValue, "'", "''") & "') AND " & TsnName & " <> " & TsnValue

        Try

            RS = SA000_設定連線(SelStr, Conn)

            If RS.READ = True Then
                編號是否重複 = True
            Else
                編號是否重複 = False
            End If

            RS.CLOSE()
            Conn.CLOSE()

            Return 編號是否重複

        Catch ex As Exception
            MsgBox(ex.Message)
            Return False

        End Try


    End Function

    ''' <summary>
    ''' Fills Combox with the distinct non-blank MaterialNo values of D008_MaterialStock_Details in
    ''' sorted order, on its own connection.
    ''' </summary>
    Sub Get物料代號清單(ByVal Combox As ComboBox, Optional ByVal FactoryName As String = "")
        Combox.Items.Clear()
        Dim SqlStr As String

        SqlStr = "Select Distinct D008_MaterialStock_Details.MaterialNo From D008_MaterialStock_Details Order By D008_MaterialStock_Details.MaterialNo"

        Try
            If SqlVerFlag = True Then
                Using scn = New SqlConnection(PwsSourceString)
                    scn.Open()
                    Dim SqlCommand = New SqlCommand(SqlStr, scn)
                    SqlCommand.ExecuteNonQuery()

                    Dim dr = SqlCommand.ExecuteReader()
                    Do While dr.Read

                        If NoNull(dr("MaterialNo")) <> "" Then
                            Combox.Items.Add(NoNull(dr("MaterialNo")))
                        End If

                    Loop
                    scn.Close()
                    dr = Nothing

                End Using
            Else
                Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

                aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

                aOleDbConnectionStringBuilder.DataSource = PwsSourceString

                Using scn = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)
                    scn.Open()


                    Dim SqlCommand = New OleDbCommand(SqlStr, scn)

                    Dim dr = SqlCommand.ExecuteReader()

                    Do While dr.Read

                        If NoNull(dr("MaterialNo")) <> "" Then
                            Combox.Items.Add(NoNull(dr("MaterialNo")))
                        End If

                    Loop
                    scn.Close()
                    dr = Nothing

                End Using
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Returns CompanyName for CompanyNo, taken from the matching CompanyAccount row with the
    ''' lowest TSN, or "" when no row matches.
    ''' </summary>
    Function 取得公司全銜(ByVal CompanyNo As String) As String
        Dim RS, Conn As Object

        Dim SelStr As String

        取得公司全銜 = ""
        SelStr = "SELECT  TOP 1  CompanyName   FROM  CompanyAccount WHERE CompanyNo ='" & Replace(CompanyNo, "'", "''") & "'   ORDER BY TSN ASC"

        RS = Nothing
        Conn = Nothing
        RS = SA000_設定連線(SelStr, Conn)
        If RS.READ Then 取得公司全銜 = NoNull(RS("CompanyName"))
        RS.CLOSE()
        Conn.CLOSE()

    End Function
    ''' <summary>
    ''' Reads one SystemOptionSet entry by KeyName, the counterpart of WriteLongSet: LorS 0 returns
    ''' FValue and any other value returns LongValue. A missing row or an empty value gives Fdef. A
    ''' failure shows the error and returns "" rather than Fdef.
    ''' </summary>
    Function GetLongSet(ByVal fname As String, ByVal Fdef As String, ByVal LorS As Integer) As String
        Dim Selstr As String
        Dim F1, F2 As String

        Selstr = "SELECT TOP 1 LongValue,FValue  FROM SystemOptionSet  WHERE KeyName='" & Replace(fname, "'", "''") & "'"

        Try
            If SqlVerFlag = True Then
                Using scn = New SqlConnection(PwsSourceString)
                    scn.Open()
                    Dim sqlcommand = New SqlCommand(Selstr, scn)
                    sqlcommand.ExecuteNonQuery()
                    Dim dr = sqlcommand.ExecuteReader()
                    If dr.Read Then
                        If LorS = 0 Then
                            F2 = NoNull(dr.Item("FValue"))
                        Else
                            F2 = NoNull(dr.Item("LongValue"))
                        End If

                    Else
                        ' In SQL Server mode a missing row returns straight away, and leaving the
                        ' Using disposes the connection.
                        GetLongSet = Fdef
                        Exit Function
                    End If
                    If F2 = "" Then F2 = Fdef
                    dr.Close()
                    scn.Close()
                    dr = Nothing
                End Using
            Else
                Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

                aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

                aOleDbConnectionStringBuilder.DataSource = PwsSourceString

                Using scn = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)
                    scn.Open()
                    Dim sqlcommand = New OleDbCommand(Selstr, scn)
                    Dim dr = sqlcommand.ExecuteReader()
                    If dr.Read Then
                        If LorS = 0 Then
                            F2 = NoNull(dr.Item("FValue"))
                        Else
                            F2 = NoNull(dr.Item("LongValue"))
                        End If

                    Else
                        F2 = Fdef
                    End If
                    If F2 = "" Then F2 = Fdef
                    dr.Close()
                    scn.Close()
                    dr = Nothing
                End Using
            End If


            Return F2
        Catch ex As Exception
            MsgBox(ex.Message)
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Fills Dcomb with the BKACC0 values of BankAccount, ordered by BKACC0. A non-empty TYP keeps
    ''' rows whose BKACC4 starts with it, and a non-empty CompanyNo keeps that company. The company
    ''' test is joined with AND when TYP already opened the WHERE clause, and starts its own WHERE
    ''' otherwise. Example: TYP "11" with CompanyNo "A1" gives Where BKACC4 like '11%' AND (
    ''' CompanyNo='A1').
    ''' </summary>
    Public Sub 開啟帳戶清單(ByVal Dcomb As ComboBox, ByVal TYP As String, Optional ByVal CompanyNo As String = "")
        Dim RS, Conn As Object
        Dim CompStr2, SelStr, SelStr1 As String
        CompStr2 = ""

        If TYP <> "" Then
            SelStr1 = " Where BKACC4 like '" & Replace(TYP, "'", "''") & "%' "
        Else
            SelStr1 = ""
        End If
        If CompanyNo = "" Then
            CompStr2 = ""
        ElseIf SelStr1 <> "" Then
            CompStr2 = " AND (  CompanyNo='" & Replace(CompanyNo, "'", "''") & "')"
        Else
            CompStr2 = " WHERE (  CompanyNo='" & Replace(CompanyNo, "'", "''") & "')"
        End If

        SelStr = " SELECT  BankAccount.*  FROM  BankAccount " & SelStr1 & CompStr2 & " ORDER BY  BankAccount.BKACC0"

        Conn = True

        Dcomb.Items.Clear()
        Try

            RS = SA000_設定連線(SelStr, Conn)


            Do While RS.reaD
                Dcomb.Items.Add(NoNull(RS("BKACC0")))

            Loop
            RS.CLOSE()
            Conn.CLOSE()

            Exit Sub
        Catch ex As Exception
            MsgBox(ex.Message)

        End Try

    End Sub

    ''' <summary>
    ''' Builds the same customer list as LoadCustomNameToCombox, but also skips blank names, leaves
    ''' the cursor as it is and reports errors in a message box.
    ''' </summary>
    Sub LoadCustomNameToCombox_new(ByVal Combox As ComboBox)


        Combox.Items.Clear()

        Dim Cbid As String


        Cbid = "Select D041_Customer_MAIN.EL121 From D041_Customer_MAIN where (el121 is not null and el121 <> '' ) Order By D041_Customer_MAIN.EL121"
        Dim RS As Object
        Dim Conn As Object = Nothing

        Try

            RS = SA000_設定連線(Cbid, Conn)

            Do While RS.Read
                If NoNull(RS("EL121")) <> "" Then Combox.Items.Add(NoNull(RS("EL121")))
            Loop

            Conn.Close()
            RS = Nothing
            Exit Sub

        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Fills Combox with factory names for a trade and accepts both traditional and simplified
    ''' spellings. Unlike LoadFactoryNameToComboxa, it applies no status filter and has no fallback
    ''' list. "all" or "" lists every factory, and an unknown name matches EL110 exactly. Several
    ''' groups also accept rows whose trade flag column equals -1.
    ''' </summary>
    Sub LoadFactoryNameToComboxa_new(ByVal Combox As ComboBox, Optional ByVal FactoryName As String = "")
        Combox.Items.Clear()
        Dim CompStr As String
        Dim TradeWhere As String = ""
        Dim add As String = ""
        Dim add1 As String = ""
        Dim add2 As String = ""

        If FactoryName = "all" Or FactoryName = "" Then
            CompStr = "Select D042_Factory_Main.EL110,D042_Factory_Main.el112 From D042_Factory_Main " & add & " Order by el112"
        Else


            Dim FX = Trim(FactoryName)

            If FX = "製稿" Or FX = "制稿" Then
                TradeWhere = "(EL110 = '製稿'  or EL110 = '制稿') "

            ElseIf FX = "印前" Or FX = "印前" Then
                TradeWhere = "(EL110 = '印前' or EL110 = '設計' or EL110 = '製稿' or EL110 = '完稿' or EL110 = '攝影' or EL110 = '分色' or EL110 = '製版' or EL110 = '印前' or EL110 = '设计' or EL110 = '制稿' or EL110 = '完稿' or EL110 = '摄影' or EL110 = '分色' or EL110 = '制版' or D042_Factory_Main.BeforePrint=-1) "

            ElseIf FX = "製版" Or FX = "制版" Then
                TradeWhere = "(EL110 = '製版'  or EL110 = '制版') "

            ElseIf FX = "印刷" Or FX = "印刷" Then
                TradeWhere = "(EL110 = '印刷'  or EL110 = '印刷') "


            ElseIf FX = "上光" Or FX = "上光" Then
                TradeWhere = "(EL110 = '上光'  or EL110 = '上光') "
            ElseIf FX = "裱紙" Or FX = "對錶" Or FX = "裱纸" Or FX = "对表" Then

                TradeWhere = " (EL110 = '裱紙' or EL110 = '對裱' or EL110 = '裱纸' or EL110 = '对裱' or D042_Factory_Main.MountPaper=-1) "
            ElseIf FX = "裱工" Or FX = "裱工" Then

                TradeWhere = " (EL110 = '裱工' or EL110 = '裱工' or D042_Factory_Main.MountPaper=-1) "
            ElseIf FX = "燙金" Or FX = "烫金" Then
                TradeWhere = "(EL110 = '燙金'  or EL110 = '烫金') "

            ElseIf FX = "刀模" Or FX = "刀模" Then
                TradeWhere = "(EL110 = '刀模'  or EL110 = '刀模') "

            ElseIf FX = "軋型" Or FX = "軋盒" Or FX = "轧型" Or FX = "轧盒" Then
                TradeWhere = " (EL110 = '軋盒' or EL110 = '軋型' or EL110 = '轧盒' or EL110 = '轧型' or D042_Factory_Main.Cutting=-1) "

            ElseIf FX = "用紙" Or FX = "紙行" Or FX = "紙張" Or FX = "紙廠" Or FX = "用紙" Or FX = "紙行" Or FX = "紙張" Or FX = "紙廠" Then
                ' This group matches EL110 exactly but BusinessTerms by substring with LIKE
                ' '%...%', so a BusinessTerms text that contains any of these words qualifies.
                TradeWhere = " (EL110 = '用紙' or EL110 = 'Paper' or EL110 = '紙張' or EL110 = '紙廠' or EL110 = '用纸' or EL110 = 'Paper' or EL110 = '纸张' or EL110 = '纸厂') OR  (BusinessTerms LIKE  '%用紙%' or BusinessTerms LIKE  '%Paper%' or BusinessTerms LIKE  '%紙張%' or BusinessTerms LIKE   '%紙廠%' or BusinessTerms LIKE '%用纸%' or  BusinessTerms LIKE  '%纸张%' or BusinessTerms LIKE '%纸厂%') "

            ElseIf FX = "糊盒" Or FX = "貼糊" Or FX = "糊盒" Or FX = "贴糊" Then
                TradeWhere = " (EL110 = '糊盒' or EL110 = '貼糊' or EL110 = '贴糊' or D042_Factory_Main.Pest=-1) "



            ElseIf FX = "裝訂" Or FX = "裝裁" Or FX = "装订" Or FX = "装裁" Then
                TradeWhere = " (EL110 = '裝訂' or EL110 = '裝裁' or  EL110 = '装订' or EL110 = '装裁' or D042_Factory_Main.binding=-1) "

            ElseIf FX = "其他" Or FX = "其他" Then
                TradeWhere = "(EL110 = '其他'  or EL110 = '其他') "

            ElseIf FX = "貨運" Or FX = "货运" Then
                TradeWhere = "(EL110 = '貨運'  or EL110 = '货运') "
            Else
                TradeWhere = "(EL110 = '" & Replace(Trim(LTrim(FactoryName)), "'", "''") & "')"


            End If

            CompStr = "Select EL112  From D042_Factory_Main Where (" & TradeWhere & ") " & add1 & "  Order by el112"


        End If


        Dim RS As Object = Nothing
        Dim Conn As Object = Nothing
        Try
            If SqlVerFlag = True Then
                Using scn = New SqlConnection(PwsSourceString)
                    scn.Open()

                    Dim SqlCommand = New SqlCommand(CompStr, scn)
                    SqlCommand.ExecuteNonQuery()
                    Dim dr = SqlCommand.ExecuteReader()

                    Do While dr.Read

                        If NoNull(dr("EL112")) <> "" Then Combox.Items.Add(NoNull(dr("EL112")))
                    Loop

                    scn.Close()
                    dr = Nothing
                End Using
            Else
                Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

                aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

                aOleDbConnectionStringBuilder.DataSource = PwsSourceString

                Using scn = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)
                    scn.Open()

                    Dim SqlCommand = New OleDbCommand(CompStr, scn)
                    SqlCommand.ExecuteNonQuery()
                    Dim dr = SqlCommand.ExecuteReader()

                    Do While dr.Read

                        If NoNull(dr("EL112")) <> "" Then Combox.Items.Add(NoNull(dr("EL112")))
                    Loop

                    scn.Close()
                    dr = Nothing
                End Using
            End If


        Catch ex As Exception
            MsgBox(ex.Message)

        End Try
    End Sub

    ''' <summary>
    ''' Loads the result of St into table TabName of Ds and returns that table. An existing table is
    ''' emptied first, so repeated calls replace its rows instead of appending to them, while the
    ''' table object itself is kept. The command timeout is 120 seconds. On error it shows the
    ''' message and returns Nothing.
    ''' </summary>
    Public Function GetDataTable(ByVal St As String, ByVal Ds As DataSet, ByVal TabName As String) As DataTable

        Try

            If Not Ds.Tables(TabName) Is Nothing Then
                Ds.Tables(TabName).Rows.Clear()
                Ds.Tables(TabName).AcceptChanges()
            End If
            If SqlVerFlag = True Then
                Using con = New SqlConnection(PwsSourceString)
                    con.Open()


                    Dim da = New SqlDataAdapter(St, con)
                    da.SelectCommand.CommandTimeout = 120
                    da.Fill(Ds, TabName)
                    da.Dispose()
                    con.Close()

                    GetDataTable = Ds.Tables(TabName)

                End Using
            Else

                Dim aOleDbConnectionStringBuilder As New OleDbConnectionStringBuilder()

                aOleDbConnectionStringBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"

                aOleDbConnectionStringBuilder.DataSource = PwsSourceString

                Using con = New OleDbConnection(aOleDbConnectionStringBuilder.ConnectionString)
                    con.Open()

                    Dim da = New OleDbDataAdapter(St, con)
                    da.SelectCommand.CommandTimeout = 120
                    da.Fill(Ds, TabName)
                    con.Close()
                    GetDataTable = Ds.Tables(TabName)

                End Using
            End If

        Catch ex As Exception
            MsgBox(ex.Message)
            GetDataTable = Nothing

        End Try

    End Function

    ''' <summary>
    ''' Maps an order-type code from 0 to 5 to its label; any other code gives "不詳".
    ''' </summary>
    Public Function Get印件別Str(ByRef Valu As Short) As String

        Select Case Valu
            Case 0
                Return "新印件"
            Case 1
                Return "再版印件"
            Case 2
                Return "重工印件"
            Case 3
                Return "再版重拼"
            Case 4
                Return "庫存出貨"
            Case 5
                Return "取消訂單"
        End Select
        Return "不詳"

    End Function
    ''' <summary>
    ''' Rounds Num for display. With Pos &gt; 0, a format of "#." followed by Pos zeros rounds to
    ''' that many decimals, so 3.14159 with Pos 2 uses "#.00" and gives 3.14. With Pos &lt;= 0, the
    ''' value is formatted to two decimals, cut to Pos1 decimals as text, then formatted with "#".
    ''' Example: 2.567 with Pos 0 becomes 2.57, then "2.", then 2. ErrInt records the step reached
    ''' and is shown if anything fails; the function then returns 0.
    ''' </summary>
    Public Function RoundA(ByVal Num As Double, ByVal Pos As Integer, Optional ByVal Pos1 As Integer = 0) As Double
        Dim AmountFormat As String = ""
        Dim ErrInt As String = "0"
        Dim ValD As Double = 0
        Dim CC As Integer = 0, DD As Integer = 0, PP As Integer = 0
        Dim MyText As String = ""
        Dim bk As Integer = 0
        Try

            ErrInt = "0"
            If Num = 0 Then Return 0


            If Pos <= 0 Then
                ErrInt = "1"
                If InStr(Num, ".") <> 0 Then

                    ErrInt = "1.1"
                    CC = Len(Microsoft.VisualBasic.Left(Num, InStr(Num, ".") - 1))

                    ErrInt = "1.2"
                    Num = Val(Format(Num, "########.00"))

                    ErrInt = "1.3"
                    DD = Len(Microsoft.VisualBasic.Right(Trim(Num), Len(Trim(Num)) - InStr(Num, ".")))

                    ErrInt = "1.4"
                    Num = Val(Microsoft.VisualBasic.Left(Num, CC + Pos1 + 1))

                    ErrInt = "2"
                    If DD > Pos1 Then DD = Pos1

                    ErrInt = "3"

                    For PP = DD To 1 Step -1
                        MyText = "#."
                        For CC = 1 To PP
                            MyText = MyText & "0"
                        Next
                        Num = Format(Num, MyText)
                    Next
                    ValD = Num

                End If
                ErrInt = "4"
                ValD = Val(Format(Num, "#"))
                ErrInt = "5"

            Else
                MyText = "#."
                ErrInt = "6"
                For CC = 1 To Pos
                    MyText = MyText & "0"
                Next
                ErrInt = "7"
                ValD = Val(Format(Num, MyText))
                ErrInt = "8"
            End If

            Return ValD

        Catch ex As Exception
            MsgBox(ex.Message & " Err:" & ErrInt)
        End Try
    End Function


    ''' <summary>
    ''' Returns a margin percentage with one decimal. Modes 1 and 2 divide profit by cost, so profit
    ''' 20 on cost 80 gives 25. Any other mode divides quote minus cost by the quote, so quote 100
    ''' with cost 80 gives 20. A zero divisor returns 0, and errors are shown through the On Error
    ''' handler.
    ''' </summary>
    Public Function 計算毛利率(ByRef 利潤T As Decimal, ByRef 成本T As Decimal, ByRef 報價T As Decimal, ByRef 毛利率方式T As Short) As Single

        On Error GoTo L0
        Select Case 毛利率方式T

            Case 1, 2
                If 成本T <> 0 Then 計算毛利率 = Val(Format(利潤T / 成本T * 100, "#######.#"))
            Case Else
                If 報價T = 0 Then Exit Function
                If 報價T Then 計算毛利率 = Val(Format((報價T - 成本T) / 報價T * 100, "######.#"))


        End Select
        On Error GoTo 0
        Exit Function
L0:
        MsgBox(Err.Description)
    End Function
    ''' <summary>
    ''' Fills Comb with the distinct non-blank FactoryMachine values from 工單明細 rows whose 類別 is 印刷
    ''' and whose 日期 is still null.
    ''' </summary>
    Sub 載入機台名稱(ByVal Comb As ComboBox)
        Dim RS, conn As Object
        Dim SelStr As String

        SelStr = "SELECT DISTINCT FactoryMachine FROM 工單明細  WHERE(日期 Is NULL) AND 類別='印刷'   ORDER BY FactoryMachine"

        RS = Nothing : conn = True
        RS = SA000_設定連線(SelStr, conn)
        Comb.Items.Clear()
        Do While RS.read
            If NoNull(RS("FactoryMachine")) <> "" Then
                Comb.Items.Add(NoNull(RS("FactoryMachine")))
            End If

        Loop
        RS.close()
        conn.close()

        Exit Sub

    End Sub

    ''' <summary>
    ''' Returns the CompanyNo of the CompanyAccount row with the lowest TSN, or "" for an empty
    ''' table; 取得預設公司帳號 takes the smallest CompanyNo instead.
    ''' </summary>
    Function 取得預設公司別() As String
        Dim RS, Conn As Object
        Dim SelStr As String
        取得預設公司別 = ""
        SelStr = "SELECT  TOP 1  CompanyNo   FROM  CompanyAccount   ORDER BY TSN ASC"
        RS = Nothing : Conn = Nothing
        RS = SA000_設定連線(SelStr, Conn)
        If RS.READ Then 取得預設公司別 = NoNull(RS("CompanyNo"))

        RS.CLOSE()
        Conn.CLOSE()
    End Function

    ''' <summary>
    ''' Fills a late-bound combo with the distinct PrintPressName values of D062_MachineManagement
    ''' for ItemType, in sorted order. It has no blank check, so a null name is added as "".
    ''' </summary>
    Public Sub 載入加工機台名稱(ByVal Combo As Object, ByVal ItemType As String)


        Dim RS As Object

        Dim Conn As Object

        Dim Selstr As String
        Selstr = "  SELECT  DISTINCT PrintPressName  FROM  D062_MachineManagement  WHERE  ItemType='" & Replace(ItemType, "'", "''") & "' ORDER BY  PrintPressName"

        Combo.ITEMS.CLEAR

        RS = Nothing : Conn = Nothing

        RS = SA000_設定連線(Selstr, Conn)
        Do While RS.read
            Combo.items.add(NoNull(RS("PrintPressName")))
        Loop


        RS.close()
        Conn.close()
    End Sub

End Module
