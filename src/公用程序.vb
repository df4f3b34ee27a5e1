Imports Microsoft.Win32
Imports System.Drawing

Module 公用程序
    Private Const HKEY_LOCAL_MACHINE As Integer = &H80000002
    Private Const gREGKEYSYSINFOLOC As String = "SOFTWARE\Microsoft\Shared Tools Location"
    Private Const gREGVALSYSINFOLOC As String = "MSINFO"
    Private Const gREGKEYSYSINFO As String = "SOFTWARE\Microsoft\Shared Tools\MSINFO"
    Private Const gREGVALSYSINFO As String = "PATH"
    Private Const KEY_ALL_ACCESS As Integer = &H2003F
    Private Const ERROR_SUCCESS As Integer = 0
    Private Const REG_SZ As Integer = 1
    Private Const REG_DWORD As Integer = 4
    ''' <summary>
    ''' SetLong and SetShort are values for the LorS argument of 寫入系統選項設定記錄. SetShort (0) writes the
    ''' 值 column, and SetLong (1), like any other nonzero value, writes the 備用 column.
    ''' </summary>
    Public Const SetLong As Integer = 1
    Public Const SetShort As Integer = 0

    ''' <summary>
    ''' Returns True only when the box's text ends in exactly one CRLF and ScrStar (0 means the text
    ''' length) lies past the trimmed content. For example, "abc" &amp; vbCrLf has length 5 and
    ''' CerStr is "abc" &amp; vbCr, which trims to length 3; ScrStar 0 becomes 5, and 5 &gt; 3
    ''' passes. Blank text or text with no CRLF returns False at once.
    ''' </summary>
    Public Function MemoFieldEnter(ByRef AText As TextBox, ByVal ScrStar As Integer) As Boolean
        Dim CerStr As String = ""
        With AText
            If InStrRev(.Text, vbCrLf) = 0 Or Trim(.Text) = "" Then Return (False)
            ' Only the final LF is cut off, so CerStr keeps the CR, and the Trim below removes it.
            ' When the text does not end in CRLF, CerStr stays "" and its trimmed length is 0.
            If Strings.Right(.Text, 2) = vbCrLf Then CerStr = Microsoft.VisualBasic.Left(.Text, Len(.Text) - 1)
            If ScrStar = 0 Then ScrStar = Microsoft.VisualBasic.Len(.Text)
            If ScrStar <= Microsoft.VisualBasic.Len(CerStr.Trim) Then
                Return (False)
            End If
            ' InStrRev gives the position of the last CR, so the Right call keeps everything from
            ' the following LF onward. A length of 1 means nothing follows the last line break.
            ' "abc" & vbCrLf & "d" leaves LF plus "d", which has length 2, so it returns False.
            If Microsoft.VisualBasic.Len(Microsoft.VisualBasic.Right(AText.Text, Microsoft.VisualBasic.Len(AText.Text) - InStrRev(AText.Text, vbCrLf))) <> 1 Then Return (False)
        End With
        Return (True)
    End Function

    ''' <summary>
    ''' Parses an eight-character yyyymmdd string into a Date. Any failure returns Nothing, which
    ''' for a Date is its default value, not a null. Characters that are not digits make CInt throw
    ''' instead of returning.
    ''' </summary>
    Public Function 長整數轉日期(ByVal FT As String) As Date
        If Len(FT) <> 8 Then Return (Nothing)
        Dim YY As Integer = CInt(Microsoft.VisualBasic.Left(FT, 4))
        Dim MM As Integer = CInt(Microsoft.VisualBasic.Mid(FT, 5, 2))
        ' The month and day range checks reject 13 or 32 early. A day such as 31 in a 30-day month
        ' passes this point and is rejected only by the IsDate test.
        If MM > 12 Or MM < 1 Then Return (Nothing)
        Dim DD As Integer = CInt(Microsoft.VisualBasic.Right(FT, 2))
        If DD < 1 Or DD > 31 Then Return (Nothing)
        If IsDate(YY & "/" & MM & "/" & DD) = True Then
            Return (CDate(YY & "/" & MM & "/" & DD))
        Else
            Return (Nothing)
        End If
    End Function
    ''' <summary>
    ''' Writes one option row in 系統選項設定, keyed by 名稱, as an update if a row exists and an insert
    ''' otherwise. The SQL Server branch runs when SqlVerFlag is True and returns early. Otherwise
    ''' the same logic runs against a Jet OLE DB file named by PwsSourceString. LorS 0 targets the 值
    ''' column and any other value targets 備用.
    ''' </summary>
    Public Sub 寫入系統選項設定記錄(ByVal fname As String, ByVal FValue As String, ByVal LorS As Integer)
        Dim SelSql As String = "SELECT TOP 1 備用 FROM 系統選項設定  WHERE 名稱='" & SqlText(fname) & "'"
        If SqlVerFlag = True Then
            Using CNSQL As New SqlClient.SqlConnection(ModSPrint04.PwsSourceString)
                CNSQL.Open()
                Dim SqlCom As New SqlClient.SqlCommand(SelSql, CNSQL)
                SqlCom.ExecuteNonQuery()
                Dim SqlReader As SqlClient.SqlDataReader
                SqlReader = SqlCom.ExecuteReader
                ' The reader has to be closed before CM2 or CM3 runs on the same connection,
                ' because ADO.NET allows only one open data reader per connection by default.
                If SqlReader.Read = True Then
                    SqlReader.Close()
                    If LorS = 0 Then
                        SelSql = "UPDATE 系統選項設定 SET 值 ='" & SqlText(FValue) & "'  WHERE 名稱='" & SqlText(fname) & "'"
                    Else
                        SelSql = "UPDATE 系統選項設定 SET 備用 ='" & SqlText(FValue) & "'  WHERE 名稱='" & SqlText(fname) & "'"
                    End If
                    Dim CM2 As New SqlClient.SqlCommand(SelSql, CNSQL)
                    CM2.ExecuteNonQuery()
                Else
                    SqlReader.Close()
                    If LorS = 0 Then
                        SelSql = "INSERT INTO 系統選項設定 (名稱,值) VALUES ( '" & SqlText(fname) & "' , '" & SqlText(FValue) & "' ) "
                    Else
                        SelSql = "INSERT INTO 系統選項設定 (名稱,備用) VALUES ( '" & SqlText(fname) & "' , '" & SqlText(FValue) & "' ) "
                    End If
                    Dim CM3 As New SqlClient.SqlCommand(SelSql, CNSQL)
                    CM3.ExecuteNonQuery()
                End If
            End Using
            Exit Sub
        End If
        ' For the Jet path, PwsSourceString is used as the database file's data source, not as a
        ' full connection string like the SQL Server branch uses.
        Dim OleDbSB As New OleDb.OleDbConnectionStringBuilder
        OleDbSB.Provider = "Microsoft.Jet.OLEDB.4.0"

        OleDbSB.DataSource = PwsSourceString
        Using CNMA As New OleDb.OleDbConnection(OleDbSB.ConnectionString)
            CNMA.Open()
            Dim SqlCom As New OleDb.OleDbCommand(SelSql, CNMA)
            SqlCom.ExecuteNonQuery()
            Dim SqlReader As OleDb.OleDbDataReader
            SqlReader = SqlCom.ExecuteReader
            ' The branches are mirrored relative to the SQL Server path: a missing row inserts the
            ' value and an existing row updates it.
            If SqlReader.Read = False Then
                SqlReader.Close()
                If LorS = 0 Then
                    SelSql = "INSERT INTO 系統選項設定 (名稱,值) VALUES ( '" & SqlText(fname) & "' , '" & SqlText(FValue) & "' ) "
                Else
                    SelSql = "INSERT INTO 系統選項設定 (名稱,備用) VALUES ( '" & SqlText(fname) & "' , '" & SqlText(FValue) & "' ) "
                End If
                Dim CM2 As New OleDb.OleDbCommand(SelSql, CNMA)
                CM2.ExecuteNonQuery()
            Else
                SqlReader.Close()
                If LorS = 0 Then
                    SelSql = "UPDATE 系統選項設定 SET 值 ='" & SqlText(FValue) & "'  WHERE 名稱='" & SqlText(fname) & "'"
                Else
                    SelSql = "UPDATE 系統選項設定 SET 備用 ='" & SqlText(FValue) & "'  WHERE 名稱='" & SqlText(fname) & "'"
                End If
                Dim CM2 As New OleDb.OleDbCommand(SelSql, CNMA)
                CM2.ExecuteNonQuery()
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Appends the name of every installed font family to the combo. Existing items are not
    ''' cleared, so calling it twice lists each font twice.
    ''' </summary>
    Public Sub GetFontList(ByVal combo As ComboBox)
        Dim fonts As Drawing.Text.InstalledFontCollection
        fonts = New System.Drawing.Text.InstalledFontCollection()
        Dim MyFamilies() As FontFamily = fonts.Families
        For FaCnt As Integer = 0 To MyFamilies.Length - 1
            combo.Items.Add(MyFamilies(FaCnt).Name)
        Next
    End Sub

    ''' <summary>
    ''' Accepts digit key codes and returns False with a beep for anything else except 45 (minus),
    ''' 46 (period) and 8 (backspace). Asc(0) and Asc(9) convert the numbers to the strings "0" and
    ''' "9", giving codes 48 and 57.
    ''' </summary>
    Public Function CKeyinNumber(ByVal keyasc As Integer) As Boolean
        Dim Ck_asc As Boolean = True
        If keyasc < Asc(0) Or keyasc > Asc(9) Then
            If keyasc <> 45 And keyasc <> 46 And keyasc <> 8 Then Beep() : Ck_asc = False
        End If
        Return (Ck_asc)
    End Function

    ''' <summary>
    ''' After trimming, the text must be six characters, the first four must read as a year of at
    ''' least 1900, and the last two must be a month from 1 to 12. Val reads text that is not
    ''' numeric as 0, so such a year fails the 1900 test. Each failure shows its own message box
    ''' before returning False.
    ''' </summary>
    Public Function CheckYYYYMM(ByVal D As String) As Boolean
        D = Trim(D)
        If Len(D) <> 6 Then MsgBox("yyyymm 月份格式必須數字") : Return (False)
        If Val(Strings.Left(D, 4)) < 1900 Then MsgBox("yyyymm年份格式為 1900~9999") : Return (False)
        If Val(Strings.Right(D, 2)) > 12 Or Val(Strings.Right(D, 2)) < 1 Then MsgBox("yyyymm月份格式為 1-12") : Return (False)
        Return (True)
    End Function

    ''' <summary>
    ''' 檢查執行檔是否已開啟
    ''' </summary>
    Public Function PrevInstance() As Boolean
        Dim AppName As String, procList() As Process
        AppName = Process.GetCurrentProcess.ProcessName
        procList = Process.GetProcessesByName(AppName)
        ' GetProcessesByName includes the current process, so an upper bound above 0 means at
        ' least two processes share this name.
        If UBound(procList) > 0 Then Return (True)
        Return False
    End Function

    ''' <summary>
    ''' Fills the combo with the distinct EL17A2 values of personnel rows whose el17a13 is null or
    ''' empty. A nonempty FactoryName narrows the list by a prefix match on Department or 跨部門. The
    ''' 印務 and 工務 names share one filter that matches either prefix, and any other name is trimmed
    ''' and used as its own prefix.
    ''' </summary>
    Public Sub LoadworkNameToCombox(ByRef Combox As ComboBox, Optional ByRef FactoryName As String = "")
        Dim SqlState As String
        Cursor.Current = Cursors.WaitCursor
        Combox.Items.Clear()
        If FactoryName <> "" Then
            Select Case FactoryName
                Case "印務", "印務部", "工務", "工務部"
                    SqlState = " And ((Department LIKE '印務%' OR Department LIKE '工務%') OR  (跨部門 LIKE '印務%' OR 跨部門 LIKE '工務%'))"
                Case "業務", "業務部"
                    SqlState = " And (Department LIKE '業務%' OR 跨部門 LIKE '業務%') "
                Case Else
                    SqlState = " And (Department LIKE '" & Trim(FactoryName) & "%' OR 跨部門 LIKE '" & Trim(FactoryName) & "%')"
            End Select
        Else
            SqlState = ""
        End If
        Dim SelState As String = "Select DISTINCT EL17A2 From  D043_Personnel_Main  Where (el17a13 is null or el17a13 = '' )" & SqlState
        Dim DB2 As Object = Nothing
        Dim TEM As Object = Nothing
        ' SA000_設定連線 receives DB2 by reference, and both the returned reader and DB2 are closed
        ' once the loop ends.
        TEM = ModSPrint04.SA000_設定連線(SelState, DB2)
        Do While (TEM.read)
            ' Rows whose value is empty after NoNull are skipped, so the combo never gets a blank
            ' entry.
            If NoNull(TEM("EL17A2")) = "" Then
            Else
                Combox.Items.Add(NoNull(TEM("EL17A2")))
            End If
        Loop
        TEM.close()
        DB2.close()
        Cursor.Current = Cursors.Default
    End Sub


    ''' <summary>
    ''' The form has to be hidden first, because ShowDialog throws on a form that is already
    ''' visible. 外部傳入 hands it the message before it is shown modally.
    ''' </summary>
    Public Sub MsgBoxA(ByVal Message As String)
        With F250_系統資訊
            .Visible = False
            .外部傳入(Message)
            .ShowDialog()
        End With
    End Sub
    ''' <summary>
    ''' Looks up the die (刀模) row of 工單明細 for a process item and print number. It returns True and
    ''' fills TMno and TmType only when a row is found; otherwise both ByRef arguments keep their
    ''' incoming values.
    ''' </summary>
    Public Function 取得刀模號(ByVal ItemType As String, ByVal PrintNo As String, ByRef TMno As String, ByRef TmType As String) As Boolean
        Dim ckSql As String
        Dim TM As Object
        Dim DB As Object
        Dim mb As Boolean = False
        Dim PrintNumber As Decimal
        ' PrintNo is parsed with invariant culture and then written back the same way, so only a
        ' formatted number, never the raw input, is placed unquoted in the query. Text that is not
        ' a number returns False before any query runs.
        If Not Decimal.TryParse(PrintNo, System.Globalization.NumberStyles.Number, System.Globalization.CultureInfo.InvariantCulture, PrintNumber) Then Return (False)
        ckSql = "SELECT TOP 1 版號  ,版別 From 工單明細  WHERE    (加工項目 = '" & SqlText(ItemType) & "' ) AND  (類別='刀模') AND  (印件編號 = " & PrintNumber.ToString(System.Globalization.CultureInfo.InvariantCulture) & " )"
        TM = Nothing
        DB = True
        TM = ModSPrint04.SA000_設定連線(ckSql, DB)
        If TM.read = True Then
            mb = True
            TMno = NoNull(TM("版號"))
            ' 版別 codes 0 to 3 map to 新, 舊, 修改 and 重開, and anything else becomes 不詳. Val reads a
            ' blank or nonnumeric value as 0, so such a value is reported as 新.
            Dim TID As Double = Val(NoNull(TM("版別").ToString))
            If TID = 0 Then
                TmType = "新"
            ElseIf TID = 1 Then
                TmType = "舊"
            ElseIf TID = 2 Then
                TmType = "修改"
            ElseIf TID = 3 Then
                TmType = "重開"
            Else
                TmType = "不詳"
            End If
        End If
        TM.close()
        DB.close()
        Return (mb)
    End Function

    ''' <summary>
    ''' 標籤字體加租
    ''' </summary>
    Public Sub to字體加租(ByVal Lb As Label, ByVal f As Integer)
        Dim FontNa As String = Lb.Font.Name
        Dim FontSize As Single = Lb.Font.Size
        Dim fontSty As FontStyle

        Select Case f
            Case 1
                If Not Lb.Font.Bold Then
                    fontSty = FontStyle.Bold
                    Lb.Font = New System.Drawing.Font(FontNa, FontSize, FontStyle.Bold)
                End If
            Case 0
                If Lb.Font.Bold Then
                    fontSty = FontStyle.Regular
                    Lb.Font = New System.Drawing.Font(FontNa, FontSize, fontSty)
                End If
        End Select
        Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Tiles two forms across the primary screen's working area: W is pinned to the right at width
    ''' W_width, and R fills the remaining width on the left. Both take the full working-area
    ''' height. Any exception is swallowed, so a failed layout leaves the forms as they were at that
    ''' point.
    ''' </summary>
    Public Sub Alifrom(ByVal R As System.Windows.Forms.Form, ByVal W As System.Windows.Forms.Form, ByVal W_width As Double)
        Try
            '20070808 20:19 建立 畫面佈局方法
            Dim w_height As Long
            Dim ScreenWidth As Long
            Dim rec As Rectangle
            rec = Screen.PrimaryScreen.WorkingArea '取得螢幕工作區域
            ScreenWidth = rec.Width
            w_height = rec.Height

            ' 設定定位點及大小
            W.WindowState = FormWindowState.Normal
            r.WindowState = FormWindowState.Normal
            W.Top = 0
            r.Top = 0
            r.Left = 0
            W.Height = w_height
            r.Height = W.Height
            W.Width = W_width
            ' R is resized only when the screen is more than 20 pixels wider than W_width.
            ' Otherwise R keeps its current width, and W is still placed at R's right edge below.
            ' For example, on a 1280-wide working area with W_width 400, R becomes 880 wide and
            ' W.Left becomes 880.
            If ScreenWidth > W_width + 20 Then
                W.Width = W_width
                r.Width = ScreenWidth - W.Width
            End If
            Windows.Forms.Application.DoEvents()
            ' 位置調整
            r.Left = 0
            W.Left = r.Width
            r.Top = 0
            W.Top = 0
            Windows.Forms.Application.DoEvents()
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Returns whether CompanyAccount has a row with this CompanyNo; the value of Read itself is
    ''' the answer.
    ''' </summary>
    Public Function 驗證公司別(ByVal CompanyNo As String) As Boolean
        Dim ckSql As String
        Dim TM As Object
        Dim DB As Object
        Dim mb As Boolean = False
        ckSql = "SELECT  TOP 1  CompanyNo   FROM  CompanyAccount   WHERE   CompanyNo = '" & SqlText(CompanyNo) & "' "
        TM = Nothing
        DB = True
        TM = ModSPrint04.SA000_設定連線(ckSql, DB)
        mb = TM.read
        TM.close()
        DB.close()
        Return (mb)
    End Function

    ''' <summary>
    ''' Appends one audit row to D147_ChangeDate, stamped with the module-level UserName, the
    ''' machine name and the current time to the minute. The timestamp is wrapped in DatStr on both
    ''' sides so the backend receives it as a date literal.
    ''' </summary>
    Public Sub 存異動記錄(ByRef Soft As String, ByRef NoRec As String, ByRef Operating As String, ByRef Descript As String)
        Dim sqlS As String
        sqlS = " INSERT INTO  D147_ChangeDate ( FunctionName ,[IdNumber],[Operating],[Description],[UserName],[Computer],[ChangeDate])VALUES('" & SqlText(Soft) & "','" & SqlText(NoRec) & "', '" & SqlText(Operating) & "','" & SqlText(Descript) & "','" & SqlText(UserName) & "','" & My.Computer.Name.ToString & "'," & DatStr & Format(Now, "yyyy/MM/dd HH:mm") & DatStr & ")"
        ModSPrint04.SqlCommandFun(sqlS)
    End Sub

    ''' <summary>
    ''' 檢查發票是否存在
    ''' </summary>
    Public Function 檢查發票是否存在(ByVal ReciveCheck As String) As Boolean
        Dim ckSql As String
        Dim TM As Object
        Dim DB As Object
        ckSql = "Select TOP 1 InvoiceNo From D014_SalesInvoice_Main Where (D014_SalesInvoice_Main.InvoiceNo = '" & SqlText(ReciveCheck) & "' )"
        TM = Nothing
        DB = True
        TM = ModSPrint04.SA000_設定連線(ckSql, DB)
        If TM.read = True Then
            檢查發票是否存在 = True
        Else
            檢查發票是否存在 = False
        End If
        TM.close()
        DB.close()
    End Function
    ''' <summary>
    ''' Returns the CompanyNo of the CompanyAccount row with the lowest TSN, or "" when the table is
    ''' empty.
    ''' </summary>
    Public Function 取得預設公司別() As String
        Dim ckSql As String
        Dim TM As Object
        Dim DB As Object
        Dim mb As String = ""
        ckSql = "SELECT  TOP 1  CompanyNo   FROM  CompanyAccount   ORDER BY TSN ASC"
        TM = Nothing
        DB = True
        TM = ModSPrint04.SA000_設定連線(ckSql, DB)
        If TM.READ = True Then mb = NoNull(TM("CompanyNo"))
        TM.close()
        DB.close()
        Return (mb)
    End Function
    ''' <summary>
    ''' Returns the CompanyName for the given CompanyNo, or "" when no row matches.
    ''' </summary>
    Public Function 取得公司全銜(ByVal CompanyNo As String) As String
        Dim ckSql As String
        Dim TM As Object
        Dim DB As Object
        Dim mb As String = ""
        ckSql = "SELECT  TOP 1  CompanyName   FROM  CompanyAccount WHERE CompanyNo ='" & SqlText(CompanyNo) & "'   ORDER BY TSN ASC"
        TM = Nothing
        DB = True
        TM = ModSPrint04.SA000_設定連線(ckSql, DB)
        If TM.READ = True Then mb = NoNull(TM("CompanyName"))
        TM.close()
        DB.close()
        Return (mb)
    End Function
    ''' <summary>
    ''' Writes a SectionName/SetName value into SystemSet, updating an existing row or inserting a
    ''' new one. The existence check reads one row, and the write is then sent through
    ''' SqlCommandFun. Any failure is reported in a message box tagged with the method name instead
    ''' of being thrown.
    ''' </summary>
    Public Sub SaveSystemSetting(ByVal SectionName As String, ByVal SetName As String, ByVal FValue As String)
        Dim SelSql As String
        Dim TableDB As Object
        Dim MATab As Object = Nothing
        TableDB = True
        SelSql = "SELECT TOP 1 FValue FROM SystemSet  WHERE SectionName='" & SqlText(SectionName) & "' AND SetName='" & SqlText(SetName) & "'"
        Try
            MATab = ModSPrint04.SA000_設定連線(SelSql, TableDB)
            If MATab.read = True Then
                SelSql = "UPDATE SystemSet SET Fvalue  ='" & SqlText(FValue) & "'  WHERE SectionName ='" & SqlText(SectionName) & "' AND SetName='" & SqlText(SetName) & "'"
            Else
                SelSql = "INSERT INTO SystemSet (SectionName , SetName ,Fvalue ) VALUES ( '" & SqlText(SectionName) & "','" & SqlText(SetName) & "' , '" & SqlText(FValue) & "' ) "
            End If
            ModSPrint04.SqlCommandFun(SelSql)
            MATab.close()
            TableDB.close()
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "模組: SaveSystemSetting")
        End Try
    End Sub

    ''' <summary>
    ''' Splits text at its first digit into a leading part (En) and the rest (NU). For example,
    ''' "AB123" gives "AB" and "123", "A1B2" gives "A" and "1B2", and "123" gives "" and "123".
    ''' Empty text or text with no digit leaves En and NU unchanged.
    ''' </summary>
    Public Sub 分離英數字(ByVal FT As String, ByRef En As String, ByRef NU As String)
        If FT = "" Then Exit Sub
        Dim A As String
        For I = 1 To Len(FT)
            A = Mid(FT, I, 1)
            If A >= "0" And A <= "9" Then
                If I > 1 Then
                    En = Strings.Left(FT, I - 1)
                    NU = Strings.Right(FT, Len(FT) - (I - 1))
                Else
                    En = ""
                    NU = FT
                End If
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Empty text returns False, the default value, without a message. The length test runs before
    ''' Trim, so surrounding spaces count toward the 10 characters.
    ''' </summary>
    Public Function 發票編碼檢查(ByVal FT As String) As Boolean
        Dim A As String
        If FT = "" Then Exit Function
        ' Upper-casing first lets lowercase letters pass, so "ab12345678" is accepted as two
        ' letters followed by eight digits.
        FT = UCase(FT)
        If Len(FT) <> 10 Then
            MsgBox("發票必須為 10 碼。")
            Return (False)
        End If
        FT = Trim(FT)
        For I = 1 To 2
            A = Mid(FT, I, 1)
            If A < "A" Or A > "Z" Then MsgBox("發票字軌必須是英文字") : Return (False)
        Next I
        For I = 3 To 10
            A = Mid(FT, I, 1)
            If A < "0" Or A > "9" Then MsgBox("發票流水號3-10碼必須是數字") : Return (False)
        Next I
        Return (True)
    End Function

    ''' <summary>
    ''' Scans the subkeys of HKLM Software\Microsoft\Office in the order GetSubKeyNames returns
    ''' them. It takes the first listed version number that also has an Excel subkey and returns it
    ''' as text such as "12.0". It returns "-1" when Office or Excel is not found.
    ''' </summary>
    Public Function 取得excel版本() As String
        Dim Rkey As RegistryKey
        Rkey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Office", False)
        If Rkey Is Nothing Then Return ("-1")
        Dim RegStr() As String = Rkey.GetSubKeyNames
        Dim EExist As Boolean
        EExist = False
        Dim EVer As String = "-1"
        For RC As Integer = 0 To RegStr.Length - 1
            Select Case RegStr.GetValue(RC).ToString
                Case "14.0", "12.0", "11.0", "10.0", "9.0", "8.0", "5.0", "4.0", "3.0"
                    Rkey = Registry.LocalMachine.OpenSubKey("Software\Microsoft\Office\" & RegStr.GetValue(RC) & "\Excel", False)
                    If Not (Rkey Is Nothing) Then EExist = True : EVer = RegStr.GetValue(RC) : Exit For
            End Select
        Next
        ' The integer -1 is converted to the string "-1" by the String return type, so callers
        ' always receive text.
        If Not (EExist) Then Return (-1)
        Return (EVer)
    End Function
    ''' <summary>
    ''' Centimetres to metres before RoundA is applied with DecimalLocal: 250 becomes 2.5.
    ''' </summary>
    Public Function 公分轉米(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T / 100, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' Millimetres to metres before rounding: 1500 becomes 1.5.
    ''' </summary>
    Public Function 公釐轉米(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T / 1000, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' 讀入未開畢發票簿清單
    ''' </summary>
    Public Function 讀入未開畢發票簿清單(ByVal Combo As ComboBox) As Boolean
        Dim ckSql As String
        Dim TM As Object
        Dim DB As Object
        Dim mb As Boolean = False
        ckSql = "SELECT InvoiceBookMonth FROM  D030_InvoiceBook WHERE ( InClose <> -1 and InClose <> 1 )  "
        TM = Nothing
        DB = True
        TM = ModSPrint04.SA000_設定連線(ckSql, DB)
        Combo.Items.Clear()
        Do While TM.read = True
            mb = True
            Combo.Items.Add(TM("InvoiceBookMonth").ToString.Trim)
        Loop
        TM.close()
        DB.close()
        Return (mb)
    End Function

    ''' <summary>
    ''' Returns the row count of the named table, or 0 when the read yields nothing. The name is
    ''' placed into the query as given, so it must be a valid table name on the backend.
    ''' </summary>
    Public Function 取得資料表總筆數(ByVal Tablename As String) As Long
        Dim ckSql As String
        Dim TB As Object
        Dim DB As Object
        ckSql = "  SELECT Count(*) FROM " & Tablename
        Dim TotNumber As Long = 0
        DB = True
        TB = ModSPrint04.SA000_設定連線(ckSql, DB)
        If TB.read Then
            TotNumber = CLng(Val(NoNull(TB(0))))
        End If
        TB.CLOSE()
        DB.CLOSE()
        Return (TotNumber)
    End Function


    ''' <summary>
    ''' Returns the stored Pvalue for a user, section and item, or "" when no setting exists.
    ''' </summary>
    Public Function GetPersonalSet(ByVal UserName As String, ByVal SectionName As String, ByVal ItemName As String) As String
        Dim SelSql As String
        Dim UserFTAB As Object
        Dim TableDB As Object
        Dim Fvalue As String = ""
        UserFTAB = Nothing
        TableDB = True
        SelSql = "SELECT TOP 1     Pvalue  FROM    D056_PersonalSet  WHERE  UserName='" & SqlText(UserName) & "' AND  SectionName ='" & SqlText(SectionName) & "' AND   ItemName ='" & SqlText(ItemName) & "'"
        UserFTAB = ModSPrint04.SA000_設定連線(SelSql, TableDB)
        If UserFTAB.READ = True Then Fvalue = NoNull(UserFTAB("Pvalue")) '如果有讀到資料
        UserFTAB.close()
        TableDB.close()
        Return Fvalue
    End Function

    ''' <summary>
    ''' Resolves a product number to a material code. It first takes MaterialCode from
    ''' D005_ProductManager and, when that is empty, falls back to the 料號 of ENLY_1 rows whose A6
    ''' matches. The ID column computed in the fallback query is not read; only 料號 is returned. An
    ''' exception is shown in a message box and yields "".
    ''' </summary>
    Public Function 取得料號(ByVal ProductNo As String) As String
        Dim NO As String = ""
        Dim np As String = ""
        Try
            NO = ModSPrint04.取得單一值("D005_ProductManager", "ProductNo", "MaterialCode", ProductNo, "'")
            If NO = "" Then
                np = "SELECT  TOP 1 MAX(A0) AS ID , 料號   FROM ENLY_1  WHERE A6='" & SqlText(ProductNo) & "' GROUP BY 料號"
                Dim TB As Object = Nothing
                Dim DB As Object = True
                TB = ModSPrint04.SA000_設定連線(np, DB)
                If TB.read = True Then NO = ModSPrint04.NoNull(TB("料號"))
                TB.close()
                DB.close()
            End If
            Return (NO)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "模組 : 取得料號")
            Return ("")
        End Try
    End Function

    ''' <summary>
    ''' Upserts one personal setting. An existing row is updated through its Tsn key, and a missing
    ''' one is inserted with all four columns. It returns False after showing a message when
    ''' anything throws.
    ''' </summary>
    Public Function WritePersonalSet(ByVal UserName As String, ByVal SectionName As String, ByVal ItemName As String, ByVal Pvalue As String) As Boolean
        Dim SelSql As String
        Dim UserFTAB As Object
        Dim TableDB As Object
        Try
            Dim NewSet As String = ""
            UserFTAB = Nothing
            TableDB = True
            SelSql = "SELECT TOP 1  Tsn  FROM    D056_PersonalSet  WHERE  UserName='" & SqlText(UserName) & "' AND  SectionName ='" & SqlText(SectionName) & "' AND   ItemName ='" & SqlText(ItemName) & "'"
            UserFTAB = ModSPrint04.SA000_設定連線(SelSql, TableDB)
            If UserFTAB.READ = True Then
                SelSql = "UPDATE  D056_PersonalSet  SET  Pvalue  ='" & SqlText(Pvalue) & "'   WHERE Tsn =" & Val(NoNull(UserFTAB("Tsn")))
                ModSPrint04.SqlCommandFun(SelSql)
            Else
                SelSql = "INSERT INTO  D056_PersonalSet ( UserName , SectionName  , ItemName  , Pvalue )   VALUES ('" & SqlText(UserName) & "' , '" & SqlText(SectionName) & "' , '" & SqlText(ItemName) & "' , '" & SqlText(Pvalue) & "' ) "
                ModSPrint04.SqlCommandFun(SelSql)
            End If
            UserFTAB.close()
            TableDB.close()
            Return (True)
        Catch ex As Exception
            MsgBox(ex.Message & vbCrLf & "模組: WritePersonalSet")
            Return (False)
        End Try
    End Function

    ''' <summary>
    ''' Lists the invoice attribute names linked to a customer whose EL121 matches the name, joining
    ''' on EL120 to CustomerID. A blank name returns False without clearing the combo; otherwise the
    ''' combo is cleared and refilled. The N prefix sends the name as Unicode text.
    ''' </summary>
    Public Function 取得客戶指定發票清單(ByVal Combo As ComboBox, ByVal CustomerName As String) As Boolean
        If CustomerName.Trim = "" Then Exit Function

        Dim DTable As Object = Nothing
        Dim AddTableD As Object = Nothing
        AddTableD = True
        Dim SelSql As String
        Dim CK As Boolean = False

        SelSql = "SELECT    InvoiceAttribName  FROM  D041_Customer_Main, CustomerInvoice  " & _
                 "WHERE  (D041_Customer_Main.EL120 = CustomerInvoice.CustomerID) AND (D041_Customer_Main.EL121 = N'" & SqlText(CustomerName) & "')"


        DTable = ModSPrint04.SA000_設定連線(SelSql, AddTableD)
        With Combo.Items
            .Clear()
            Do While DTable.READ
                CK = True
                .Add(DTable("InvoiceAttribName").ToString.Trim)
            Loop
        End With
        DTable.close()
        AddTableD.close()
        Return (CK)
    End Function
    ''' <summary>
    ''' Returns the ProductName for a product number, or "" when no product matches.
    ''' </summary>
    Public Function 取得產品名稱(ByVal ProductNo As String) As String
        Dim DTable As Object = Nothing
        Dim AddTableD As Object = Nothing
        AddTableD = True
        Dim SelSql As String = "SELECT TOP 1 ProductName  FROM  D005_ProductManager WHERE ProductNo='" & SqlText(ProductNo) & "' "
        Dim PN As String = ""
        DTable = ModSPrint04.SA000_設定連線(SelSql, AddTableD)
        If DTable.READ = True Then
            PN = NoNull(DTable("ProductName"))
        Else
            PN = ""
        End If
        DTable.close()
        AddTableD.close()
        Return (PN)
    End Function
    ''' <summary>
    ''' Lists, sorted and without duplicates, the machines on 印刷 work-order lines that have no 日期
    ''' yet, skipping blank machine names.
    ''' </summary>
    Public Sub 載入機台名稱(ByVal Comb As ComboBox)
        Dim SqlStr As String = "SELECT DISTINCT FactoryMachine FROM 工單明細  WHERE(日期 Is NULL) AND 類別='印刷'   ORDER BY FactoryMachine"
        Dim TablePrint As Object = Nothing
        Dim DbP As Object = Nothing
        DbP = True
        TablePrint = ModSPrint04.SA000_設定連線(SqlStr, DbP)
        Comb.Items.Clear()
        Do While TablePrint.read = True
            If ModSPrint04.NoNull(TablePrint("FactoryMachine")) <> "" Then
                Comb.Items.Add(ModSPrint04.NoNull(TablePrint("FactoryMachine")))
            End If
        Loop
        TablePrint.close()
        DbP.close()
    End Sub

    ''' <summary>
    ''' 取得指定發票名稱
    ''' </summary>
    Public Function 取得指定發票名稱(ByVal CustomerName As String, ByVal FT As String, ByRef InvoiceName As String, ByRef InvoiceNO As String, ByRef InvoiceAddress As String) As Boolean
        Dim ckSql As String
        Dim TdbD As Object
        Dim DB As Object
        Dim CK As Boolean = False
        ckSql = "Select InvoiceName, InvoiceNo,InvoiceAddress  From CustomerInvoice,D041_Customer_Main Where (D041_Customer_Main.EL121 = N'" & SqlText(CustomerName) & "' AND InvoiceAttribName='" & SqlText(FT) & "' ) And CustomerInvoice.CustomerID=D041_Customer_Main.EL120"
        TdbD = Nothing
        DB = True
        TdbD = ModSPrint04.SA000_設定連線(ckSql, DB)
        If TdbD.read = True Then
            InvoiceName = TdbD("InvoiceName").ToString.Trim
            InvoiceNO = TdbD("InvoiceNO").ToString.Trim
            InvoiceAddress = TdbD("InvoiceAddress").ToString.Trim
            CK = True
        Else
            CK = False
        End If
        TdbD.CLOSE()
        DB.CLOSE()
        Return (CK)
    End Function
    ''' <summary>
    ''' Inches to metres through centimetres: 10 inches gives 10 × 2.54 / 100 = 0.254 before
    ''' rounding.
    ''' </summary>
    Public Function 英吋轉米(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 2.54 / 100, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' 3.0303 is the centimetre length of one 台寸, so 10 台寸 gives 0.30303 m before rounding.
    ''' </summary>
    Public Function 台寸轉米(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 3.0303 / 100, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' 10 台寸 gives 30.303 cm before rounding.
    ''' </summary>
    Public Function 台寸轉公分(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 3.0303, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' The inverse of 台寸轉米: 1 m gives 100 / 3.0303, about 33.0 台寸.
    ''' </summary>
    Public Function 米轉台寸(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 100 / 3.0303, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' Metres to centimetres: 1.25 becomes 125.
    ''' </summary>
    Public Function 米轉公分(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 100, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' 10 cm gives 3.9371 inches before rounding.
    ''' </summary>
    Public Function 公分轉英吋(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 0.39371, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' The millimetre factor is the centimetre factor divided by ten: 100 mm gives 3.9371 inches.
    ''' </summary>
    Public Function 公釐轉英吋(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 0.039371, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' Moves a date by a whole number of months, which may be negative, and clamps the day to the
    ''' length of the target month. Day 31 moved into a 30-day month becomes 30, and into February
    ''' becomes 28 or 29.
    ''' </summary>
    Public Function 幾月後(ByVal NoDate As Date, ByVal AddMount As Short) As Date
        Dim Y As Integer = CInt(Format(NoDate, "yyyy"))
        Dim M As Integer = CInt(Val(Format(NoDate, "MM")))
        Dim d As Integer = CInt(Val(Format(NoDate, "dd")))
        ' Out-of-range sums are normalised on a zero-based month index. For example, month 11 plus
        ' 3 makes Y grow by Floor(13/12) = 1 and M = (13 Mod 12 + 12) Mod 12 + 1 = 2. Month 2
        ' minus 3 makes Y drop by Floor(-2/12) = -1 and M = (-2 + 12) Mod 12 + 1 = 11. The extra
        ' +12 is needed because VB Mod keeps the sign of the dividend.
        If M + AddMount > 12 Or M + AddMount < 1 Then
            Y += Math.Floor((M + AddMount - 1) / 12)
            M = ((M + AddMount - 1) Mod 12 + 12) Mod 12 + 1
        Else
            M += AddMount
        End If
        d = Math.Min(d, Date.DaysInMonth(Y, M))
        Return (CDate(Y & "/" & M & "/" & d))
    End Function

    ''' <summary>
    ''' 10 cm gives 3.3 台寸 before rounding.
    ''' </summary>
    Public Function 公分轉台寸(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 0.33, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' 100 mm gives 3.3 台寸 before rounding.
    ''' </summary>
    Public Function 公釐轉台寸(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 0.033, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' 10 台寸 gives 11.9305 inches before rounding.
    ''' </summary>
    Public Function 台寸轉英吋(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 1.19305, DecimalLocal, 0))
    End Function

    Public Function 英吋轉公分(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 2.54, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' 1 m gives 100 / 2.54, about 39.37 inches.
    ''' </summary>
    Public Function 米轉英吋(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 100 / 2.54, DecimalLocal, 0))
    End Function

    ''' <summary>
    ''' 10 inches gives 8.4 台寸 before rounding.
    ''' </summary>
    Public Function 英吋轉台寸(ByVal T As Double, ByVal DecimalLocal As Integer) As Double
        Return (RoundA(T * 0.84, DecimalLocal, 0))
    End Function
    ''' <summary>
    ''' Splits an eight-digit yyyymmdd string into year, month and day. The year must be at least
    ''' 1999 and the combination must be a real date. When T is 1 the year is returned in the Minguo
    ''' calendar by subtracting 1911, so a Gregorian 2000 becomes 89. The ByRef values are filled
    ''' even when validation later returns False.
    ''' </summary>
    Public Function 分解數值日期(ByVal OdatE As String, ByRef Year As Integer, ByRef Month As Integer, ByRef Day As Integer, ByVal T As Integer) As Boolean
        If Len(OdatE.Trim) <> 8 Then Return (False)
        Year = Val(Strings.Left(OdatE, 4))
        Month = Val(Strings.Mid(OdatE, 5, 2))
        Day = Val(Strings.Right(OdatE, 2))
        If Year < 1999 Or Month < 1 Or Month > 12 Or Day < 1 Or Day > 31 Then
            Return (False)
        End If
        If IsDate(Year & "/" & Month & "/" & Day) = False Then
            Return (False)
        Else
            If T = 1 Then Year -= 1911
            Return (True)
        End If
    End Function

    ''' <summary>
    ''' Shows the message for five seconds just past the right edge of control T. T is late-bound
    ''' and only needs a Width member. An empty message or a missing control shows nothing. The
    ''' trailing newline and space add a blank line below the text.
    ''' </summary>
    Public Sub 顯示氣球提示(ByVal Tp As System.Windows.Forms.ToolTip, ByVal T As Object, ByVal Ms As String)
        If Ms = "" Or T Is Nothing Then Exit Sub
        With T
            Tp.Show(Ms & Environment.NewLine & " ", T, T.Width, 0, 5000)
            Application.DoEvents()
        End With
    End Sub

    ''' <summary>
    ''' Converts a size between 米, 寸, cm, mm and 吋 by dispatching to the helpers above. Identical
    ''' unit strings return the input unrounded. GoalUnit must match one of the listed spellings
    ''' exactly, so 台寸 or 英吋 as a target, mm as a target, or an unlisted source unit reaches no
    ''' Return, and the function yields 0.
    ''' </summary>
    Public Function 轉換單位(ByVal OriginalSize As Decimal, ByVal OriginalUnit As String, ByVal GoalUnit As String, ByVal DecimaPoint As Integer) As Decimal
        If OriginalUnit = GoalUnit Then Return (OriginalSize)

        Select Case GoalUnit
            Case "米", "米"
                Select Case OriginalUnit
                    Case "吋", "英吋"
                        Return (英吋轉米(OriginalSize, DecimaPoint))
                    Case "寸", "台寸"
                        Return (台寸轉米(OriginalSize, DecimaPoint))
                    Case "cm", "公分", "CM", "Cm"
                        Return (公分轉米(OriginalSize, DecimaPoint))
                    Case "mm", "公釐", "公厘", "MM"
                        Return (公釐轉米(OriginalSize, DecimaPoint))
                End Select
            Case "寸", "寸"
                Select Case OriginalUnit
                    Case "吋", "英吋"
                        Return (英吋轉台寸(OriginalSize, DecimaPoint))
                    Case "米", "米"
                        Return (米轉台寸(OriginalSize, DecimaPoint))
                    Case "cm", "公分", "CM", "Cm"
                        Return (公分轉台寸(OriginalSize, DecimaPoint))
                    Case "mm", "公釐", "公厘", "MM"
                        Return (公釐轉台寸(OriginalSize, DecimaPoint))
                End Select
            Case "cm", "公分", "CM", "Cm"
                Select Case OriginalUnit
                    Case "吋", "英吋"
                        Return (英吋轉公分(OriginalSize, DecimaPoint))
                    Case "米", "米"
                        Return (米轉公分(OriginalSize, DecimaPoint))
                    Case "台寸", "寸"
                        Return (台寸轉公分(OriginalSize, DecimaPoint))
                    Case "mm", "公釐", "公厘", "MM"
                        ' Millimetres to centimetres has no helper, so it divides by 10 here: 25
                        ' mm gives 2.5 cm.
                        Return (RoundA(OriginalSize / 10, DecimaPoint, 0))
                End Select
            Case "吋", "吋"
                Select Case OriginalUnit
                    Case "寸", "台寸"
                        Return (台寸轉英吋(OriginalSize, DecimaPoint))
                    Case "米", "米"
                        Return (米轉英吋(OriginalSize, DecimaPoint))
                    Case "cm", "公分", "CM", "Cm"
                        Return (公分轉英吋(OriginalSize, DecimaPoint))
                    Case "mm", "公釐", "公厘", "MM"
                        Return (公釐轉英吋(OriginalSize, DecimaPoint))
                End Select
        End Select
    End Function

    ''' <summary>
    ''' Returns True when a print number is nonempty and matches an A0 value in ENLY_1. The empty
    ''' final argument to 取得單一值 differs from the single quote that 取得料號 passes.
    ''' </summary>
    Public Function 檢查印編(ByVal Pno As String) As Boolean
        If Pno = "" Then Return (False)
        If ModSPrint04.取得單一值("ENLY_1", "A0", "A0", Pno, "") = "" Then Return (False)
        Return (True)
    End Function
    ''' <summary>
    ''' On a primary screen larger than 1024×768 in either dimension, the form is set to X by Y and
    ''' centred; on smaller screens it is maximised. For example, on a 1920-wide screen a 900-wide
    ''' form gets Left = (1920 − 900) / 2 = 510.
    ''' </summary>
    Public Sub FromSize(ByVal F As Form, Optional ByVal X As Single = 900, Optional ByVal Y As Single = 650)
        Dim SWidth, SHeigth As Integer
        SWidth = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Width)  ' 顯示器大小
        SHeigth = (System.Windows.Forms.Screen.PrimaryScreen.Bounds.Height)

        If SHeigth > 768 Or SWidth > 1024 Then
            F.WindowState = FormWindowState.Normal
            F.Width = CInt(X)
            F.Height = CInt(Y)
            F.Left = CInt(SWidth - F.Width) / 2
            F.Top = CInt(SHeigth - F.Height) / 2
            F.BringToFront()
            ' Turning TopMost on and then off raises the form above other windows without leaving
            ' it pinned on top.
            F.TopMost = True
            F.TopMost = False
        Else
            F.WindowState = FormWindowState.Maximized
        End If
    End Sub

    ''' <summary>
    ''' Returns a numeric format string with ft optional decimal places, from 0 to 6; any other
    ''' value falls back to 2. Because # digits are optional, trailing zeros are dropped, so 1.5
    ''' formatted with ft 2 shows as "1.5", not "1.50".
    ''' </summary>
    Public Function 小數點格式字串(ByVal ft As Integer) As String
        Select Case ft
            Case 0
                Return ("########0")
            Case 1
                Return ("########0.#")
            Case 2
                Return ("########0.##")
            Case 3
                Return ("########0.###")
            Case 4
                Return ("########0.####")
            Case 5
                Return ("########0.#####")
            Case 6
                Return ("########0.######")
            Case Else
                Return ("########0.##")
        End Select
    End Function
    ''' <summary>
    ''' Applies the shared balloon look used with 顯示氣球提示: a pale yellow background, blue text, an
    ''' info icon, and animated, fading display.
    ''' </summary>
    Public Sub 工具提示樣式(ByVal ToolTips As ToolTip)
        With ToolTips
            .IsBalloon = True
            .BackColor = System.Drawing.Color.FromArgb(255, 233, 233, 182)
            .ForeColor = System.Drawing.Color.Blue
            .ToolTipIcon = ToolTipIcon.Info
            .UseAnimation = True
            .UseFading = True
            .UseAnimation = True
        End With
    End Sub

    ''' <summary>
    ''' Escapes text for single-quoted SQL literals by doubling each apostrophe: it's becomes it''s.
    ''' Every query in this module that embeds caller text passes it through here first.
    ''' </summary>
    Private Function SqlText(ByVal Value As String) As String
        Return Replace(Value, "'", "''")
    End Function

End Module
