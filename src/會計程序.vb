''' <summary>
''' Accounting helpers that query account subjects (D001), voucher lines (D004), opening balances
''' (D008), carry-forward amounts (D021), account mappings (D002) and bank accounts, and convert
''' status and book-type labels to and from integer codes. Most lookups follow one pattern: build
''' SQL with single quotes doubled, read from ModSPrint04.SA000_設定連線, then close the reader before
''' the connection. 取得科目合計 and 損益科目合計 build matching debit and credit SUM queries, run them through
''' Get借方金額合計 and Get貸方金額合計, and net the two by the requested side. 取得科目合計 then adds an opening
''' amount, from D008 via 取得開帳期初金額 when 是否曾結轉 finds no earlier carry-forward, otherwise from D021
''' via 取得期初金額加總. 本期損益計算 nets 損益科目合計 over account prefixes 4 to 8.
''' </summary>
Module 會計程序

   ''' <summary>
   ''' Returns one year past the latest carry-forward year before Tf, never below 1999. For Tf 2024
   ''' with a latest year of 2022 the result is 2023. A zero or missing result, or an exception
   ''' after its message box, gives 1999. No company or book-type filter is applied.
   ''' </summary>
   Public Function 取得查詢起始年度(ByVal Tf As Integer) As Integer
      取得查詢起始年度 = 0

      Dim sql As String
      sql = "SELECT TOP 1 MAX(Year) AS ID    " & _
      "FROM D021_InitialTransfersknot WHERE year < " & Tf
      Dim cn As Object = True, rs As Object
      Dim ID As Long
      Try
         rs = ModSPrint04.SA000_設定連線(sql, cn)
         If rs.Read Then
            If Val(ModSPrint04.NoNull(rs("ID"))) <> 0 Then
               ID = Val(ModSPrint04.NoNull(rs("ID"))) + 1
            Else
               ID = 1999
            End If
         Else
            ID = 1999
         End If
         rs.Close()
         cn.CLOSE()
         ' Clamps low results, e.g. a latest year of 1997 gives 1998, which is raised to 1999.
         If ID <= 1999 Then ID = 1999
         取得查詢起始年度 = ID
      Catch ex As Exception
         cn.CLOSE()
         MsgBox(ex.Message)
         取得查詢起始年度 = 1999
      End Try
   End Function

   ''' <summary>
   ''' Maps 1 to 外帳 and 2 to 內帳; 0 and any other value give the combined label 內外帳, matching the 0
   ''' that Get內外帳2Int returns for unknown text.
   ''' </summary>
   Public Function Get內外帳2Txt(ByVal ft As Integer) As String
      Select Case ft
         Case 1
            Get內外帳2Txt = "外帳"
         Case 2
            Get內外帳2Txt = "內帳"
         Case Else
            Get內外帳2Txt = "內外帳"
      End Select
   End Function

   ''' <summary>
   ''' True when the exact account code exists in D001, whether or not it is a control subject.
   ''' </summary>
   Public Function 上層子科目是否存在(ByVal SubjectCode As String) As Boolean
      上層子科目是否存在 = False
      Dim Rs As Object = Nothing
      Dim sql As String
      Dim cn As Object = True
      sql = "Select TOP 1 D001_AccountingSubject.*  " & _
            "From D001_AccountingSubject  " & _
            "Where  (AccountCode ='" & Replace(SubjectCode, "'", "''") & "') "


      Rs = ModSPrint04.SA000_設定連線(sql, cn)
      If Rs.read Then 上層子科目是否存在 = True
      Rs.close()
      cn.close()

   End Function

   ''' <summary>
   ''' True when any carry-forward row exists for this company and book type in a year before Tf. A
   ''' zero MAX, no row, or an exception (after a message) gives False.
   ''' </summary>
   Public Function 是否曾結轉(ByVal Tf As Integer, _
                       ByVal CompanyNo As String, _
                       ByVal InsAndOutAcc As Integer) As Boolean

      Dim sql As String
      Dim Rs As Object
      Dim cn As Object = True
      Dim YES As Boolean = False
      sql = " SELECT  TOP 1 MAX(Year) AS ID  FROM  D021_InitialTransfersknot " & _
            NOLOCKstr & _
            " WHERE  ( year < " & Tf & " ) " & _
            "AND  ( CompanyNo ='" & Replace(CompanyNo, "'", "''") & "') " & _
            "AND  ( InsAndOutAcc=" & InsAndOutAcc & ")"
      Try
         Rs = ModSPrint04.SA000_設定連線(sql, cn)
         If Rs.Read Then
            If Val(ModSPrint04.NoNull(Rs("ID"))) = 0 Then
               YES = False
            Else
               YES = True
            End If
         Else
            YES = False
         End If
         Rs.Close()
         cn.CLOSE()
         是否曾結轉 = YES
      Catch ex As Exception
         cn.CLOSE()
         MsgBox(ex.Message)
         是否曾結轉 = False
      End Try

   End Function

   ''' <summary>
   ''' Uses string comparison to find codes below AccTitle. For AccTitle "11" the range is "1100" to
   ''' "11999", so "1101" and "11050" match, while "11" itself sorts before "1100" and does not.
   ''' </summary>
   Public Function 檢查有無子科目(ByVal AccTitle As String) As Boolean

      Dim Rs As Object = Nothing
      Dim cn As Object = True
      Dim sql As String
      檢查有無子科目 = False
      sql = "Select TOP 1 D001_AccountingSubject .* " & _
            "From D001_AccountingSubject " & _
            "Where( AccountCode >='" & Replace(AccTitle, "'", "''") & "00')  " & _
            "AND ( AccountCode <='" & Replace(AccTitle, "'", "''") & "999') "

      Rs = ModSPrint04.SA000_設定連線(sql, cn)
      If Rs.READ Then 檢查有無子科目 = True
      Rs.close()
      cn.close()
   End Function

   ''' <summary>
   ''' Besides returning True when the code appears on any voucher line, this shows a message box,
   ''' so callers must not display their own warning as well.
   ''' </summary>
   Public Function 上層科目是否有使用(ByVal SubjectCode As String) As Boolean
      上層科目是否有使用 = False
      Dim Rs As Object = Nothing
      Dim sql As String
      Dim cn As Object = True
      sql = "Select TOP 1 D004_Subpoena_Details.* " & _
            "From D004_Subpoena_Details " & _
            "Where (D004_Subpoena_Details.SubjectCode = '" & _
            Replace(SubjectCode, "'", "''") & "') "
      Rs = ModSPrint04.SA000_設定連線(sql, cn)
      If Rs.READ Then
         MsgBox("上層科目: " & SubjectCode & _
                "已經有使用，不可以變更為統制科目。")
         上層科目是否有使用 = True
      End If
      Rs.close()
      cn.close()
   End Function

   ''' <summary>
   ''' Accepts both traditional and simplified spellings; any other text returns 0, which the
   ''' summing functions treat as the combined book.
   ''' </summary>
   Public Function Get內外帳2Int(ByVal ft As String) As Integer
      Select Case ft
         Case "外帳", "外帐"
            Return 1
         Case "內帳", "内帐"
            Return 2
         Case Else
            Return 0
      End Select
   End Function

   ''' <summary>
   ''' Runs caller-built SQL and reads STall from the first row only; no row gives 0. Get貸方金額合計 has
   ''' the same body.
   ''' </summary>
   Public Function Get借方金額合計(ByVal S As String) As Double
      Get借方金額合計 = 0
      Dim Rs As Object = Nothing
      Dim cn As Object = True
      Rs = ModSPrint04.SA000_設定連線(S, cn)
      If Rs.Read Then
         Get借方金額合計 = Val(ModSPrint04.NoNull(Rs("STall")))
      Else
         Get借方金額合計 = 0
      End If
      Rs.close()
      cn.close()
   End Function

   ''' <summary>
   ''' Returns a subject-prefix balance between two dates, signed by side Sd and including an
   ''' opening amount. Td 0 sums only non-control subjects (ControlSubject 0), and any other Td sums
   ''' control subjects (1 or -1). Sd 借 yields debits minus credits, while 貸 or 贷 yields credits
   ''' minus debits. Any other Sd matches no case, so the function returns 0. Example: Sd 借 with
   ''' debits 5000, credits 1200 and an opening of 800 gives 4600.
   ''' </summary>
   Public Function 取得科目合計(ByVal Td As Integer, _
                              ByVal Sd As String, _
                              ByVal AccountNumber As String, _
                              ByVal StartDate As Date, _
                              ByVal EndDate As Date, _
                              ByVal FindYear As Integer, _
                              ByVal CompanyNo As String, _
                              ByVal InsAndOutAcc As Integer, _
                              ByVal GoYear As String) As Decimal

      '  GetAccountTotals=累計---------------------------------------------*****

      Dim G_rs As Double = 0, _
         借方結算 As Double = 0, _
         貸方結算 As Double = 0, _
         LendingType As Integer = 0

      Dim S0 As String = "", S1 As String = "", S2 As String = ""
      LendingType = 0

      ' LendingType ends up as only 1 (debit side) or 0 (credit side), which drives the subject
      ' filter below.
      If Sd.Trim = "借" Or Sd = "借" Then
         LendingType = "1"
      Else
         LendingType = "0"
      End If
      Dim VT As String = ""
      ' Book filter: 0 takes all three book codes, while 1 or 2 takes that book plus shared rows
      ' coded 0. Any other value leaves VT empty, so no book condition is added.
      Select Case InsAndOutAcc
         Case 0 '合併帳
            VT = " (InsAndOutAcc=0 OR InsAndOutAcc=1 OR InsAndOutAcc=2) AND  "
         Case 1 '外帳
            VT = " (InsAndOutAcc=1 OR InsAndOutAcc=0) AND "
         Case 2 '內帳
            VT = " (InsAndOutAcc=2 OR InsAndOutAcc=0) AND "
      End Select

      ' The three tables are listed without joins here; the join conditions are appended in S1.
      ' Dates are sent as yyyyMMdd numbers, e.g. 2024-03-05 becomes 20240305, so SubpoenaDate is
      ' compared numerically.
      S0 = " SELECT   SUM(T1.Amount) as STall " & _
           " FROM  " & _
           " D004_Subpoena_Main AS T0 , " & _
           " D004_Subpoena_Details AS T1 ," & _
           " D001_AccountingSubject AS T2 " & _
           "  WHERE  " & _
           " (CompanyNo = '" & Replace(CompanyNo, "'", "''") & "') AND " & _
             VT & _
           " (T0.SubpoenaDate >= " & _
                  Format(StartDate, "yyyyMMdd") & ")  AND " & _
           " (T0.SubpoenaDate <= " & _
                   Format(EndDate, "yyyyMMdd") & " ) "

      ' On the debit side this keeps subjects with any non-zero LendingType, the same 1 and -1
      ' that 取得科目借貸別 reports as 借. On the credit side it keeps LendingType 0.
      If LendingType = -1 Or LendingType = 1 Then
         S0 = S0 & "And (T2.LendingType <> 0  ) "
      Else
         S0 = S0 & "And (T2.LendingType=" & LendingType & " ) "
      End If

      Dim wh As String
      If Td = 0 Then
         wh = " (T2.ControlSubject= 0 )"
      Else
         wh = " ( T2.ControlSubject= 1 OR T2.ControlSubject= -1) "
      End If

      ' Debit query: only 借 lines whose SubjectCode starts with the trimmed AccountNumber, so a
      ' prefix like "11" sums every code beginning with 11.
      S1 = S0 & " AND   " & _
            wh & _
            " AND  " & _
            "(T0.SubpoenaNo=T1.SubpoenaNo ) AND   " & _
            "(T1.SubjectCode=T2.AccountCode ) AND  " & _
            "(T1.Borrow='借' OR T1.Borrow='借' ) " & _
            " AND  " & _
            "(T1.SubjectCode like '" & _
            Replace(Trim(AccountNumber), "'", "''") & "%') " & _
            " Group By T1.Borrow"

      ' S0 is rebuilt from scratch because the debit query already consumed it; the credit query
      ' must carry the same company, book, date and subject filters.
      S0 = " SELECT   SUM(T1.Amount) as STall " & _
           " FROM  " & _
            "D004_Subpoena_Main AS T0 , " & _
            " D004_Subpoena_Details AS T1 , " & _
            "D001_AccountingSubject AS T2 " & _
           " WHERE   " & _
           "(CompanyNo ='" & Replace(CompanyNo, "'", "''") & "') AND " & _
           VT & _
           " (T0.SubpoenaDate >= " & _
                Format(StartDate, "yyyyMMdd") & ") AND " & _
           " (T0.SubpoenaDate <= " & _
                   Format(EndDate, "yyyyMMdd") & " ) "

      If LendingType = -1 Or LendingType = 1 Then
         S0 = S0 & "And (T2.LendingType <> 0 ) "
      Else
         S0 = S0 & "And (T2.LendingType=" & LendingType & " ) "
      End If
      Dim wh1 As String
      If Td = 0 Then
         wh1 = "( T2.ControlSubject=0 )"
      Else
         wh1 = " ( T2.ControlSubject=-1 OR T2.ControlSubject= 1)"
      End If

      ' Credit query: same as S1, but it accepts both 貸 and 贷 spellings of the credit marker.
      S2 = S0 & _
           "  AND  " & _
           wh1 & _
           " AND (T0.SubpoenaNo=T1.SubpoenaNo) " & _
           " AND  (T1.SubjectCode=T2.AccountCode) " & _
           " AND (T1.Borrow='貸' OR T1.Borrow='贷') " & _
           " AND  (T1.SubjectCode LIKE '" & _
           Replace(Trim(AccountNumber), "'", "''") & "%') " & _
           " GROUP BY   T1.Borrow"

      G_rs = 0
      借方結算 = Get借方金額合計(S1)
      貸方結算 = Get貸方金額合計(S2)
      ' Val turns an empty or "0" GoYear into 0, which skips straight to the D021 carry-forward
      ' sum for FindYear.
      If Val(GoYear) <> 0 Then
         ' The four-digit year text of StartDate is converted to the Integer parameter, e.g.
         ' "2024" becomes 2024.
         If Not 是否曾結轉(Format(StartDate, "yyyy"), CompanyNo, InsAndOutAcc) Then
            ' With no earlier carry-forward, the opening amount comes from D008 and is signed by
            ' the nature of AccountNumber itself.
            G_rs = 取得開帳期初金額(AccountNumber, CompanyNo, InsAndOutAcc)
            Select Case Sd
               Case "貸", "贷" : 取得科目合計 = ((貸方結算 - 借方結算) + G_rs)
               Case "借", "借" : 取得科目合計 = ((借方結算 - 貸方結算) + G_rs)
            End Select
         Else
            G_rs = 0
            Select Case Sd
               Case "貸", "贷" : 取得科目合計 = (((貸方結算 - 借方結算)) + 取得期初金額加總(Trim(AccountNumber), FindYear, _
                       CompanyNo, InsAndOutAcc))
               Case "借", "借" : 取得科目合計 = (((借方結算 - 貸方結算)) + 取得期初金額加總(Trim(AccountNumber), FindYear, _
                       CompanyNo, InsAndOutAcc))
            End Select
         End If
      Else
         Select Case Sd
            Case "貸", "贷" : 取得科目合計 = (((貸方結算 - 借方結算)) + 取得期初金額加總(Trim(AccountNumber), _
                                                                  FindYear, CompanyNo, _
                    InsAndOutAcc))
            Case "借", "借" : 取得科目合計 = (((借方結算 - 貸方結算)) + 取得期初金額加總(Trim(AccountNumber), _
                                                                         FindYear, CompanyNo, _
                    InsAndOutAcc))
         End Select
         G_rs = 0
      End If

   End Function

   ''' <summary>
   ''' Returns the earliest FiscalYear in D008 for the company as text, or "" after a message box if
   ''' the lookup throws.
   ''' </summary>
   Public Function 取得開帳年度(ByVal CompanyNo As String) As String
      Dim S As String = ""
      Dim sql As String

      sql = _
         "SELECT TOP 1  " & _
         "MIN( FiscalYear ) AS ID " & _
         "FROM D008_OpeningBalance " & _
         "WHERE CompanyNo='" & Replace(CompanyNo, "'", "''") & "'"
      Try
         S = 資料庫操作.GetDataReaderID(sql)
      Catch ex As Exception
         MsgBox(ex.Message)
         S = ""
      End Try
      Return S

   End Function

   ''' <summary>
   ''' Same as Get借方金額合計, used for the credit-side query.
   ''' </summary>
   Public Function Get貸方金額合計(ByVal S As String) As Double

      Get貸方金額合計 = 0

      Dim Rs As Object = Nothing
      Dim cn As Object = True
      Rs = ModSPrint04.SA000_設定連線(S, cn)
      If Rs.Read Then
         Get貸方金額合計 = Val(ModSPrint04.NoNull(Rs("STall")))
      Else
         Get貸方金額合計 = 0
      End If
      Rs.Close()
      cn.CLOSE()
   End Function

   ''' <summary>
   ''' Fills four ByRef outputs from one BankAccount row. When no row matches, only three are
   ''' cleared, so AccountItemNo keeps whatever the caller passed in.
   ''' </summary>
   Public Sub 取得帳戶資料( _
       ByVal BankAccount As String, _
       ByRef AccountNo As String, _
       ByRef AccountSn As String, _
       ByRef BankName As String, _
       ByRef AccountItemNo As String)
      Dim Rs As Object = Nothing
      Dim cn As Object = True, sql As String

      sql = "Select BankAccount.* " & _
            "From BankAccount " & _
            "Where (BankAccount.BKACC0 = '" & _
            Replace(Trim(BankAccount), "'", "''") & "') " & _
            " Order By BankAccount.BKACC0"

      Rs = ModSPrint04.SA000_設定連線(sql, cn)
      If Rs.read Then
         AccountNo = ModSPrint04.NoNull(Rs("bkacc0"))
         AccountSn = ModSPrint04.NoNull(Rs("bkacc3"))
         BankName = ModSPrint04.NoNull(Rs("bkacc2"))
         AccountItemNo = ModSPrint04.NoNull(Rs("bkacc10"))
      Else
         AccountNo = ""
         AccountSn = ""
         BankName = ""
      End If
      Rs.close()
      cn.close()
   End Sub

   ''' <summary>
   ''' Builds the same debit and credit queries as 取得科目合計 and nets them by Sd, but adds no opening
   ''' amount, so the result covers only activity inside the date range.
   ''' </summary>
   Public Function 損益科目合計(ByVal Td As Integer, _
                           ByVal Sd As String, _
                           ByVal AccountNumber As String, _
                           ByVal StartDate As Date, _
                           ByVal EndDate As Date, _
                           ByVal FindYear As Integer, _
                           ByVal FindCompanyNo As String, _
                           ByVal InsAndOutAcc As Integer, _
                           ByVal GoYear As String, _
                           ByVal CompanyNo As String) As Decimal
      Dim G_rs As Double = 0, _
           借方結算 As Double = 0, _
           貸方結算 As Double = 0, _
           LendingType As Integer = 0
      Dim S0 As String = "", S1 As String = "", S2 As String = "", wh As String, _
         wh1 As String

      LendingType = 0
      wh = ""
      ' The company condition is added only when CompanyNo is non-empty, and the value it compares
      ' against is FindCompanyNo.
      If CompanyNo <> "" Then
         wh = "(CompanyNo ='" & Replace(FindCompanyNo, "'", "''") & "') AND "
      Else
         wh = ""
      End If

      If Sd.Trim = "借" Or Sd = "借" Then
         LendingType = "1"
      Else
         LendingType = "0"
      End If

      Dim VT As String = ""
      Select Case InsAndOutAcc
         Case 0 '合併帳
            VT = " (InsAndOutAcc=0 OR InsAndOutAcc=1 OR InsAndOutAcc=2) AND  "
         Case 1 '外帳
            VT = " (InsAndOutAcc=1 OR InsAndOutAcc=0) AND "
         Case 2 '內帳
            VT = " (InsAndOutAcc=2 OR InsAndOutAcc=0) AND "
      End Select

      S0 = " SELECT   SUM(T1.Amount) as STall " & _
           " FROM  " & _
           " D004_Subpoena_Main AS T0 , " & _
           " D004_Subpoena_Details AS T1 ," & _
           " D001_AccountingSubject AS T2 " & _
           "  WHERE  " & _
             wh & _
             VT & _
           " (T0.SubpoenaDate >= " & _
                  Format(StartDate, "yyyyMMdd") & ")  AND " & _
           " (T0.SubpoenaDate <= " & _
                   Format(EndDate, "yyyyMMdd") & " ) "

      If LendingType = -1 Or LendingType = 1 Then
         S0 = S0 & "And (T2.LendingType <> 0  ) "
      Else
         S0 = S0 & "And (T2.LendingType=" & LendingType & " ) "
      End If
      If Td = 0 Then
         wh1 = " (T2.ControlSubject= 0 )"
      Else
         wh1 = " ( T2.ControlSubject= 1 OR T2.ControlSubject= -1) "
      End If

      S1 = S0 & " AND   " & _
            wh1 & _
            " AND  " & _
            "(T0.SubpoenaNo=T1.SubpoenaNo ) AND   " & _
            "(T1.SubjectCode=T2.AccountCode ) AND  " & _
            "(T1.Borrow='借' OR T1.Borrow='借' ) " & _
            " AND  " & _
            "(T1.SubjectCode like '" & _
            Replace(Trim(AccountNumber), "'", "''") & "%') " & _
            " Group By T1.Borrow"

      S0 = " SELECT   SUM(T1.Amount) as STall " & _
           " FROM  " & _
            "D004_Subpoena_Main AS T0 , " & _
            " D004_Subpoena_Details AS T1 , " & _
            "D001_AccountingSubject AS T2 " & _
           " WHERE  " & _
             wh & _
                 VT & _
           " (T0.SubpoenaDate >= " & _
                Format(StartDate, "yyyyMMdd") & ") AND " & _
           " (T0.SubpoenaDate <= " & _
                   Format(EndDate, "yyyyMMdd") & " ) "

      If LendingType = -1 Or LendingType = 1 Then
         S0 = S0 & "And (T2.LendingType <> 0 ) "
      Else
         S0 = S0 & "And (T2.LendingType=" & LendingType & " ) "
      End If
      If Td = 0 Then
         wh1 = "( T2.ControlSubject=0 )"
      Else
         wh1 = " ( T2.ControlSubject=-1 OR T2.ControlSubject= 1)"
      End If

      S2 = S0 & _
           "  AND  " & _
           wh1 & _
           " AND (T0.SubpoenaNo=T1.SubpoenaNo) " & _
           " AND  (T1.SubjectCode=T2.AccountCode) " & _
           " AND (T1.Borrow='貸' OR T1.Borrow='贷') " & _
           " AND  (T1.SubjectCode LIKE '" & _
           Replace(Trim(AccountNumber), "'", "''") & "%') " & _
           " GROUP BY   T1.Borrow"

      G_rs = 0
      借方結算 = Get借方金額合計(S1)
      貸方結算 = Get貸方金額合計(S2)
      ' Sd outside 借, 貸 and 贷 matches no case and returns 0.
      Select Case Sd
         Case "貸", "贷" : 損益科目合計 = (貸方結算 - 借方結算)
         Case "借", "借" : 損益科目合計 = (借方結算 - 貸方結算)
      End Select
      G_rs = 0
   End Function

   ''' <summary>
   ''' Sums D008 opening balances for subject codes starting with Tf, signed by the nature of the
   ''' exact code Tf. For a debit-nature Tf with rows 借 1000 and 貸 300, the result is 700. No year
   ''' or book condition is applied, so every matching row for the company counts.
   ''' </summary>
   Public Function 取得開帳期初金額(ByVal Tf As String, _
                            ByVal CompanyNo As String, _
                            ByVal InsAndOutAcc As Integer) As Double

      ' 來源檔: D008_OpeningBalance
      ' 科目號碼: SubjectCode
      Dim 是否為開帳過來年度 As String = ""
      是否為開帳過來年度 = ""
      Tf = Tf.Trim
      Dim Rs As Object

      取得開帳期初金額 = 0
      Dim sql As String = ""
      sql = "Select D008_OpeningBalance.* From D008_OpeningBalance " & _
            NOLOCKstr & _
            " Where (D008_OpeningBalance.SubjectCode LIKE '" & Replace(Tf, "'", "''") & _
            "%' ) AND  ( CompanyNo ='" & Replace(CompanyNo, "'", "''") & "') " & _
            " " & 是否為開帳過來年度
      Dim cn As Object = True
      Rs = ModSPrint04.SA000_設定連線(sql, cn)
      Do While Rs.Read
         ' The nature lookup runs once per row and opens its own connection while Rs is still
         ' open. If Tf is not an exact code, it returns "" and every row is skipped, giving 0.
         Select Case 取得科目借貸別(Tf)
            Case "借", "借"
               If Rs("Borrow") = "借" Or Rs("Borrow") = "借" Then
                  取得開帳期初金額 = 取得開帳期初金額 + Val(ModSPrint04.NoNull(Rs("OpeningBalance")))
               Else
                  取得開帳期初金額 = 取得開帳期初金額 + (0 - Val(ModSPrint04.NoNull(Rs("OpeningBalance"))))
               End If
            Case "貸", "贷"
               If (Rs("Borrow") = "借" Or Rs("Borrow") = "借") Then
                  取得開帳期初金額 = 取得開帳期初金額 + (0 - Val(ModSPrint04.NoNull(Rs("OpeningBalance"))))
               Else
                  取得開帳期初金額 = 取得開帳期初金額 + Val(ModSPrint04.NoNull(Rs("OpeningBalance")))
               End If
         End Select
      Loop
      Rs.CLOSE()
      cn.CLOSE()
   End Function

   ''' <summary>
   ''' Returns the BKACC10 column for the bank account BKACC0, the same value 取得帳戶資料 puts in
   ''' AccountItemNo.
   ''' </summary>
   Public Function 取得銀行存款會計科目(ByVal AccountNo As String) As String
      取得銀行存款會計科目 = ModSPrint04.取得單一值("BankAccount", _
       "BKACC0", "BKACC10", _
       AccountNo, "'")
   End Function

   ''' <summary>
   ''' Returns 借 for LendingType 1 or -1 and 貸 for 0. Any other value also gives 貸, but with a
   ''' warning. A missing code, or an exception after its message box, gives "".
   ''' </summary>
   Public Function 取得科目借貸別(ByVal Tf As String) As String
      ' 來源檔: 會計科目檔
      Dim sql As String
      sql = "Select  LendingType,AccountCode From D001_AccountingSubject " & _
            "Where AccountCode ='" & Replace(Tf, "'", "''") & "'"
      Dim Rs As Object = Nothing
      Dim cn As Object = True
      Dim SS2 As String = ""
      Dim SS As Double
      Try
         Rs = ModSPrint04.SA000_設定連線(sql, cn)
         If Rs.read Then
            SS = Val(ModSPrint04.NoNull(Rs("LendingType")))
            Select Case SS
               Case 1, -1 : SS2 = "借"
               Case 0 : SS2 = "貸"
               Case Else
                  SS2 = "貸"
                  MsgBox("會計科目:" & _
                 ModSPrint04.NoNull(Rs("AccountCode")) & _
                                 " 借貸別不詳，請到會計科目內設定。")
            End Select
         End If
         Rs.CLOSE()
         cn.close()
         取得科目借貸別 = SS2
         Exit Function
      Catch ex As Exception
         If Not Rs Is Nothing Then Rs.close()
         If Not cn Is Nothing Then cn.close()
         MsgBox(ex.Message)
         取得科目借貸別 = ""
         Exit Function
      End Try
   End Function

   ''' <summary>
   ''' Sums D021 carry-forward amounts for subject codes starting with Tf in year 期初年度T for one
   ''' company. InsAndOutAcc 1 or 2 restricts the sum to that book.
   ''' </summary>
   Public Function 取得期初金額加總(ByVal Tf As String, _
                               ByVal 期初年度T As Integer, _
                                    ByVal AccNo As String, _
                                    ByVal InsAndOutAcc As Integer) As Decimal
      Tf = Tf.Trim
      取得期初金額加總 = 0

      Dim sql As String
      Dim Rs As Object
      Dim cn As Object
      Dim 帳別 As String = ""
      Select Case InsAndOutAcc
         Case 1 '外帳
            帳別 = " (InsAndOutAcc=1  ) AND "
         Case 2 '內帳
            帳別 = " (InsAndOutAcc=2  ) AND "
         ' For any other book code a message is shown, and 帳別 stays empty so rows of every book
         ' are summed.
         Case Else
            MsgBox("取得期初金額加總，內外帳不明，請回報原廠工程師")
      End Select
      sql = "  SELECT  SUM( Amount) AS Amo From D021_InitialTransfersknot " & _
             NOLOCKstr & _
            " WHERE  (CompanyNo='" & Replace(AccNo, "'", "''") & "') AND " & _
            帳別 & _
            "(SubjectNo like'" & Replace(Tf, "'", "''") & "%') AND  (year= " & 期初年度T & ")"
      cn = Nothing
      Rs = Nothing
      Rs = ModSPrint04.SA000_設定連線(sql, cn)
      If Rs.read Then
         取得期初金額加總 = Val(ModSPrint04.NoNull(Rs("Amo")))
      End If
      Rs.close()
      cn.Close()
   End Function

   ''' <summary>
   ''' Splits "code -- name" text into the Text properties of f1 and f2. For "1101 -- Cash" (length
   ''' 12, "--" at 6), f1 gets "1101 " including its trailing space, and f2 gets the last 12-6-2=4
   ''' characters, "Cash". Text without "--", or an exception after its message box, returns False.
   ''' </summary>
   Public Function 分解科目(ByVal FT As String, _
                       ByVal f1 As Object, _
                       ByVal f2 As Object) As Boolean
      Try
         Dim Num As Integer
         Num = InStr(FT, "--")
         If Num > 0 Then
            f1.TEXT = Left(FT, Num - 1)
            f2.TEXT = Right(FT, Len(FT) - Num - 2)
            分解科目 = True : Exit Function
         Else
            分解科目 = False
         End If
      Catch ex As Exception
         MsgBox(ex.Message)
      End Try
   End Function

   Public Function 分解科目回傳(ByVal FT As String, _
           ByRef SubjectCode As String, _
           ByRef SubjectName As String) As Boolean

      ' Blank input returns False and leaves both ByRef outputs untouched.
      If FT.Trim = "" Then
         分解科目回傳 = False : Exit Function
      End If
      Dim K1 As Boolean = False
      Dim Num As Integer = InStr(FT, "--")
      Try
         If Num > 0 Then
            SubjectCode = Left(FT, Num - 1)
            SubjectName = Right(FT, Len(FT) - Num - 2)
            K1 = True
         Else
            ' Without "--", the whole trimmed text is taken as the code, and the result is True
            ' only if a title is found for it.
            SubjectCode = FT.Trim
            SubjectName = 取得科目名稱(SubjectCode)
            If SubjectName = "" Then
               K1 = False
            Else
               K1 = True
            End If
         End If
         分解科目回傳 = K1
      Catch ex As Exception
         MsgBox(ex.Message)
         分解科目回傳 = False
      End Try
   End Function

   ''' <summary>
   ''' Maps a traditional or simplified label to a D002 Pname condition; several aliases (e.g. 銷貨稅額
   ''' and 銷項稅額) share one condition. It returns the mapped account and its D001 title. Unknown
   ''' labels return False with both outputs already cleared.
   ''' </summary>
   Public Function 取得對應科目(ByVal FindTitle As String, _
                          ByRef AcountNo As String, _
                          ByRef AcountTitle As String) As Boolean

      AcountNo = ""
      AcountTitle = ""
      Dim S As String
      Select Case FindTitle
         Case "應收票據", "应收票据"
            S = " (Pname ='應收票據' or Pname ='应收票据') "
         Case "應付票據", "应付票据"
            S = " (Pname ='應付票據' or Pname ='应付票据') "
         Case "應收帳款", "应收帐款"
            S = " (Pname ='應收帳款' or Pname ='应收帐款') "
         Case "銷貨稅額", "銷項稅額", "销货税额", "销项税额"
            S = " (Pname ='銷項稅額' or Pname ='销项税额') "
         Case "銷貨折讓", "销货折让", "銷項折讓", "销项折让"
            S = " (Pname ='銷貨折讓' or Pname ='销货折让') "
         Case "零用金", "零用金"
            S = " (Pname ='零用金' or Pname ='零用金') "
         Case "應付帳款", "应付帐款"
            S = " (Pname ='應付帳款' or Pname ='应付帐款') "
         Case "應付票據", "应付票据"
            S = " (Pname ='應付票據' or Pname ='应付票据') "
         Case "進貨折讓", "進項折讓", "进货折让", "进项折让"
            S = " (Pname ='進貨折讓' or Pname ='进货折让') "
         Case "進貨", "进货"
            S = " (Pname ='進貨' or Pname ='进货') "
         Case "進項稅額", "進貨稅額", "进项税额", "进货税额"
            S = " (Pname ='進項稅額' or Pname ='进项税额') "
            '"預付貨款" 付給廠商的未結款
         Case "預付貨款", "预付货款"
            S = " (Pname ='預付貨款' or Pname ='预付货款') "
         Case Else
            取得對應科目 = False : Exit Function
      End Select
      Dim sql As String
      sql = "Select TOP 1 D002_MateAccount.* " & _
            "From D002_MateAccount " & _
            "Where " & S

      Dim cn As Object = True, Rs As Object
      Rs = ModSPrint04.SA000_設定連線(sql, cn)
      If Rs.read Then
         取得對應科目 = True
         AcountNo = ModSPrint04.NoNull(Rs("MateAccount"))
         AcountTitle = 取得單一值("D001_AccountingSubject", "AccountCode", "AccountTitle", AcountNo, "'")
      Else
         取得對應科目 = False
         AcountNo = ""
         AcountTitle = ""
      End If
      Rs.CLOSE()
      cn.CLOSE()

   End Function

   ''' <summary>
   ''' T False restricts the lookup to non-control subjects. A missing code, or an exception after
   ''' its message box, gives "".
   ''' </summary>
   Public Function 取得科目名稱(ByVal AcountNo As String, Optional ByVal T As Boolean = True) As String
      Dim AcountTitle As String = "", WW As String = ""
      Dim Sql As String
      Try
         If T = True Then
            WW = ""
         Else
            WW = " AND ControlSubject = 0 "
         End If
         Sql = "SELECT TOP 1 AccountTitle FROM D001_AccountingSubject WHERE AccountCode='" & Replace(AcountNo, "'", "''") & "' " & WW
         Dim Rs As Object = Nothing, cn As Object = True
         Rs = ModSPrint04.SA000_設定連線(Sql, cn)
         If Rs.READ Then AcountTitle = ModSPrint04.NoNull(Rs("AccountTitle"))
         Rs.CLOSE()
         cn.CLOSE()
         取得科目名稱 = AcountTitle
      Catch ex As Exception
         MsgBox(ex.Message & "模組: 取得科目名稱")
         取得科目名稱 = ""
      End Try
   End Function

   ''' <summary>
   ''' Net profit over the period. Each pair of calls uses Sd values that cancel the sign choice, so
   ''' every NumX is the net over all subjects with that prefix. Num4, Num7 and Num8 are credits
   ''' minus debits, while Num5 and Num6 are debits minus credits. Example: 10000 - 6000 - 2000 +
   ''' 500 + 0 = 2500. Ten calls run twenty queries.
   ''' </summary>
   Public Function 本期損益計算(ByVal STdate As Date, _
                           ByVal EnDate As Date, _
                           ByVal FindYear As Integer, _
                           ByVal AccNoStr As String, _
                           ByVal InsAndOutAcc As String, _
                           ByVal GoYear As String, _
                           ByVal CompanyNo As String) As Decimal

      Dim Num4 As Decimal = 0, _
          Num5 As Decimal = 0, _
          Num6 As Decimal = 0, _
          Num7 As Decimal = 0, _
          Num8 As Decimal = 0
      ' AccNoStr is passed as the company value to filter on, and CompanyNo only decides whether
      ' that filter is applied.
      Num4 = 損益科目合計(0, "貸", "4", STdate, EnDate, FindYear, AccNoStr, _
                       InsAndOutAcc, GoYear, CompanyNo) - 損益科目合計(0, "借", "4", STdate, EnDate, FindYear, AccNoStr, _
                       InsAndOutAcc, GoYear, CompanyNo)

      Num5 = 損益科目合計(0, "借", "5", STdate, EnDate, FindYear, AccNoStr, _
                InsAndOutAcc, GoYear, CompanyNo) - 損益科目合計(0, "貸", "5", STdate, EnDate, FindYear, AccNoStr, _
                       InsAndOutAcc, GoYear, CompanyNo)

      Num6 = 損益科目合計(0, "借", "6", STdate, EnDate, FindYear, AccNoStr, _
                       InsAndOutAcc, GoYear, CompanyNo) - 損益科目合計(0, "貸", "6", STdate, EnDate, FindYear, AccNoStr, _
                       InsAndOutAcc, GoYear, CompanyNo)

      Num7 = 損益科目合計(0, "貸", "7", STdate, EnDate, FindYear, AccNoStr, _
                       InsAndOutAcc, GoYear, CompanyNo) - 損益科目合計(0, "借", "7", STdate, EnDate, FindYear, AccNoStr, _
                       InsAndOutAcc, GoYear, CompanyNo)

      Num8 = 損益科目合計(0, "貸", "8", STdate, EnDate, FindYear, AccNoStr, _
                       InsAndOutAcc, GoYear, CompanyNo) - 損益科目合計(0, "借", "8", STdate, EnDate, FindYear, AccNoStr, _
                       InsAndOutAcc, GoYear, CompanyNo)

      本期損益計算 = Num4 - Num5 - Num6 + Num7 + Num8

   End Function

   ''' <summary>
   ''' True only for an exact code that is a non-control subject.
   ''' </summary>
   Public Function 科目是否存在(ByVal ft As String) As Boolean
      Dim S As String = "   Select TOP 1 AccountCode " & _
            "FROM D001_AccountingSubject " & _
            "WHERE   AccountCode='" & Replace(ft, "'", "''") & "' " & _
            "AND ControlSubject =0 "
      科目是否存在 = False

      Dim cn As Object = True, Rs As Object
      Rs = ModSPrint04.SA000_設定連線(S, cn)
      If Rs.read Then
         科目是否存在 = True
      Else
         科目是否存在 = False
      End If
      Rs.close()
      cn.close()
   End Function

   ''' <summary>
   ''' Returns BKACC2 as BankName and BKACC3 as AccountNumber, the same columns 取得帳戶資料 returns as
   ''' BankName and AccountSn.
   ''' </summary>
   Public Function 取得銀行名稱帳戶號碼(ByVal AccountNo As String, _
                                   ByRef BankName As String, _
                                   ByRef AccountNumber As String) As Boolean

      Dim Rs As Object = Nothing
      Dim cn As Object = Nothing
      Dim S As String = ""

      S = "SELECT TOP  1  BKACC2, BKACC3 FROM BankAccount " & _
          " WHERE     (BKACC0 = '" & Replace(AccountNo, "'", "''") & "')"
      Rs = ModSPrint04.SA000_設定連線(S, cn)
      If Rs.read Then
         BankName = ModSPrint04.NoNull(Rs("BKACC2"))
         AccountNumber = ModSPrint04.NoNull(Rs("BKACC3"))
         取得銀行名稱帳戶號碼 = True
      Else
         BankName = ""
         AccountNumber = ""
         取得銀行名稱帳戶號碼 = False
      End If
      Rs.CLOSE()
      cn.CLOSE()
   End Function

   ''' <summary>
   ''' Appends without clearing, so calling it twice duplicates entries. Items use " -- ", which is
   ''' the separator 分解科目 and 分解科目回傳 split on.
   ''' </summary>
   Public Sub 會計科目清單(ByVal combo As ComboBox)

      Dim Rs As Object = Nothing, cn As Object = True, sql As String
      sql = "SELECT  AccountCode, AccountTitle " & _
            "  FROM  D001_AccountingSubject WHERE ControlSubject=0 " & _
            " ORDER BY AccountCode"
      Rs = ModSPrint04.SA000_設定連線(sql, cn)
      Application.DoEvents()
      Do While Rs.read
         combo.Items.Add( _
         ModSPrint04.NoNull(Rs("AccountCode")) & _
         " -- " & _
         ModSPrint04.NoNull(Rs("AccountTitle")))
      Loop
      Rs.Close()
      cn.close()
   End Sub

   ''' <summary>
   ''' Binds non-control subjects, optionally restricted to the code prefix Acc, to the grid. The
   ''' DataSet table name includes Acc, so each prefix gets its own table name.
   ''' </summary>
   Public Sub S002_Load科目清單(ByVal DS As DataSet, ByVal Acc As String, _
                                ByVal DV As DataGridView)

      Dim sql As String = ""
      If Acc = "" Then
         sql = "Select AccountCode,AccountTitle " & _
               "FROM  D001_AccountingSubject " & _
               " Where (ControlSubject =0 ) ORDER BY AccountCode"
      Else
         sql = "Select AccountCode,AccountTitle " & _
               "FROM  D001_AccountingSubject " & _
               " Where (AccountCode LIKE '" & Replace(Acc, "'", "''") & "%') AND (ControlSubject =0 ) " & _
            "Order by  AccountCode"
      End If
      Try
         Dim DT As DataTable
         DT = ModSPrint04.GetDataTable(sql, DS, "Subject" & Acc)
         DV.DataSource = DT.DefaultView
      Catch ex As Exception
         MsgBox(ex.Message)
      End Try
   End Sub

   ''' <summary>
   ''' Finds the company name by joining the bank account's CompanyNo to CompanyAccount; when
   ''' nothing matches, a fixed default name is returned.
   ''' </summary>
   Public Function 取得銀行帳戶公司全銜(ByVal AccountNumber As String) As String
      Dim Rs As Object = Nothing, cn As Object = True, sql As String
      sql = "SELECT  TOP 1 CompanyName  " & _
            "FROM  BankAccount,CompanyAccount  " & _
            "WHERE (BKACC0='" & Replace(AccountNumber, "'", "''") & "')  " & _
            "AND (CompanyAccount.CompanyNo =BankAccount.CompanyNo)"

      Rs = ModSPrint04.SA000_設定連線(sql, cn)
      If Rs.READ Then
         取得銀行帳戶公司全銜 = NoNull(Rs("CompanyName"))
      Else
         取得銀行帳戶公司全銜 = "範例貿易公司"
      End If
      Rs.CLOSE()
      cn.CLOSE()
   End Function

   ''' <summary>
   ''' SqlVerFlag chooses the SQL Server client or a Jet OLE DB connection, where PwsSourceString is
   ''' used as the data source. Returning inside Using still disposes the connection, and the
   ''' returned table stays usable because it is filled in memory.
   ''' </summary>
   Public Function S001_Load會計科目() As DataTable
      Dim Ds As New DataSet, sql As String
      sql = "SELECT AccountCode, AccountTitle " & _
            "  FROM  D001_AccountingSubject WHERE ControlSubject=0 " & _
            " ORDER BY AccountCode"
      If SqlVerFlag = True Then
         Using Cn As New SqlClient.SqlConnection(ModSPrint04.PwsSourceString)
            Cn.Open()
            Dim DA As New SqlClient.SqlDataAdapter(sql, Cn)
            DA.SelectCommand.CommandTimeout = 120
            DA.Fill(Ds, "AccSubject")
            DA.Dispose()
            Return Ds.Tables("AccSubject")
         End Using
      Else
         Dim OleDbCB As New System.Data.OleDb.OleDbConnectionStringBuilder
         OleDbCB.Provider = "Microsoft.Jet.OLEDB.4.0"
         OleDbCB.DataSource = PwsSourceString
         Using Cn As New System.Data.OleDb.OleDbConnection(OleDbCB.ConnectionString)
            Cn.Open()

            Dim DA As New OleDb.OleDbDataAdapter(sql, Cn)
            DA.SelectCommand.CommandTimeout = 120

            DA.Fill(Ds, "AccSubject")
            DA.Dispose()

            Return Ds.Tables("AccSubject")
         End Using
      End If
   End Function

   ''' <summary>
   ''' Clears the combo box first, then fills it with "code - title" using a single dash. Its text
   ''' therefore lacks the "--" that 分解科目 and 分解科目回傳 look for.
   ''' </summary>
   Public Sub 載入會計科目與名稱(ByVal Comb As ComboBox)
      Dim Rs As Object = Nothing, cn As Object = True, sql As String
      sql = "SELECT AccountCode, AccountTitle " & _
            "  FROM  D001_AccountingSubject WHERE ControlSubject=0 " & _
            " ORDER BY AccountCode"
      Rs = ModSPrint04.SA000_設定連線(sql, cn)

      Comb.Items.Clear()
      Do While Rs.read
         Comb.Items.Add( _
              ModSPrint04.NoNull(Rs("AccountCode")) & _
              " - " & _
              ModSPrint04.NoNull(Rs("AccountTitle")))
      Loop
      Rs.Close()
      cn.close()
   End Sub

   ''' <summary>
   ''' Payable bill status text to code; unknown text maps to 0, the same code as 未兌.
   ''' </summary>
   Public Function 應付票況ToInt(ByVal Tf As String) As Integer

      Select Case Tf
         Case "未兌", "未兑" : 應付票況ToInt = 0
         Case "退票", "退票" : 應付票況ToInt = 1
         Case "兌現", "兑现" : 應付票況ToInt = 2
         Case "作廢", "作废" : 應付票況ToInt = 3
         Case Else : 應付票況ToInt = 0
      End Select
   End Function

   ''' <summary>
   ''' Inverse of 應付票況ToInt; codes outside 0 to 3 return the text "0".
   ''' </summary>
   Public Function 應付票況ToStr(ByVal Tf As Integer) As String
      Select Case Tf
         Case 0 : 應付票況ToStr = "未兌"
         Case 1 : 應付票況ToStr = "退票"
         Case 2 : 應付票況ToStr = "兌現"
         Case 3 : 應付票況ToStr = "作廢"
         Case Else : 應付票況ToStr = 0
      End Select
   End Function


   ''' <summary>
   ''' Receivable bill status code to text for 0 to 6; any other code gives 未兌.
   ''' </summary>
   Public Function 應收票況ToStr(ByVal Tf As Integer) As String
      應收票況ToStr = ""
      Select Case Tf
         Case 0 : 應收票況ToStr = "未兌"
         Case 1 : 應收票況ToStr = "退票"
         Case 2 : 應收票況ToStr = "現金兌現"
         Case 3 : 應收票況ToStr = "託收兌現"
         Case 4 : 應收票況ToStr = "應付轉收"
         Case 5 : 應收票況ToStr = "作廢"
         Case 6 : 應收票況ToStr = "託收中"
         Case Else : 應收票況ToStr = "未兌"
      End Select
   End Function

   ''' <summary>
   ''' Inverse of 應收票況ToStr, accepting both traditional and simplified spellings; unknown text maps
   ''' to 0.
   ''' </summary>
   Public Function 應收票況ToInt(ByVal Tf As String) As Integer
      應收票況ToInt = 0
      Select Case Tf
         Case "未兌", "未兑" : 應收票況ToInt = 0
         Case "退票", "退票" : 應收票況ToInt = 1
         Case "現金兌現", "现金兑现" : 應收票況ToInt = 2
         Case "託收兌現", "托收兑现" : 應收票況ToInt = 3
         Case "應付轉收", "应付转收" : 應收票況ToInt = 4
         Case "作廢", "作废" : 應收票況ToInt = 5
         Case "託收中", "托收中" : 應收票況ToInt = 6
         Case Else : 應收票況ToInt = 0
      End Select
   End Function

   ''' <summary>
   ''' Returns the MateAccount of the first D002 row whose Pname equals either given name, or ""
   ''' when none does.
   ''' </summary>
   Public Function 取得系統對應科目(ByVal ft1 As String, ByVal ft2 As String) As String
      取得系統對應科目 = ""
      Dim SQl As String, Rs As Object, cn As Object = True
      SQl = "Select  TOP 1 D002_MateAccount.* From D002_MateAccount " & _
            "Where (Pname = '" & Replace(ft1, "'", "''") & "' OR Pname = '" & Replace(ft2, "'", "''") & "'  ) "
      Rs = ModSPrint04.SA000_設定連線(SQl, cn)

      If Rs.READ Then
         取得系統對應科目 = ModSPrint04.NoNull(Rs("MateAccount"))
      Else
         取得系統對應科目 = ""
      End If
      Rs.CLOSE()
      cn.CLOSE()
   End Function

   ''' <summary>
   ''' Converts one digit to its uppercase amount numeral, e.g. 3 gives 參; values outside 0 to 9
   ''' give "??".
   ''' </summary>
   Public Function 金額大寫單字(ByVal FT As Long) As String
      Select Case FT
         Case 0 To 9
            Select Case FT
               Case 0 : 金額大寫單字 = "零"
               Case 1 : 金額大寫單字 = "壹"
               Case 2 : 金額大寫單字 = "貳"
               Case 3 : 金額大寫單字 = "參"
               Case 4 : 金額大寫單字 = "肆"
               Case 5 : 金額大寫單字 = "伍"
               Case 6 : 金額大寫單字 = "陸"
               Case 7 : 金額大寫單字 = "柒"
               Case 8 : 金額大寫單字 = "捌"
               Case 9 : 金額大寫單字 = "玖"
            End Select
         Case Else
            金額大寫單字 = "??"
      End Select
   End Function


End Module
