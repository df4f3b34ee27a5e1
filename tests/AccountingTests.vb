' Jobs 25 to 29 of shared/JOBS.md: account subjects, balances, period profit, mapped accounts and
' bank accounts, computed by 會計程序 from rows put into the SQL Server stand-in.
Public Class AccountingTests
    ''' <summary>
    ''' xUnit builds a new instance per test, so this setup runs before each one: Fresh is handed
    ''' every table the tests use, and then the rows below are put in.
    ''' </summary>
    Public Sub New()
        Fresh("D001_AccountingSubject", "D002_MateAccount", "D004_Subpoena_Main", "D004_Subpoena_Details",
              "D008_OpeningBalance", "D021_InitialTransfersknot", "BankAccount", "CompanyAccount")
        ' Only 11 is a control subject; the LendingType of 5 on 9001 is the value
        ' DebitOrCreditSide expects a warning for.
        For Each account In {("11", "流動資產", 1, 1), ("1101", "現金", 1, 0), ("1102", "銀行存款", 1, 0), ("1103", "零用金", -1, 0),
                             ("2204", "銷項稅額", 0, 0), ("4101", "銷貨收入", 0, 0), ("4102", "銷貨退回", 1, 0), ("5101", "銷貨成本", 1, 0),
                             ("6101", "薪資", 1, 0), ("7101", "利息收入", 0, 0), ("8101", "其他收入", 0, 0), ("9001", "雜項", 5, 0)}
            Insert("D001_AccountingSubject", "AccountCode,AccountTitle,LendingType,ControlSubject", account.Item1, account.Item2, account.Item3, account.Item4)
        Next
        ' InsAndOutAcc is the book that the totals below filter on; V4 belongs to B02, and V5
        ' falls before the 2024 range.
        For Each voucher In {("V1", 20240110, "A01", 1), ("V2", 20240215, "A01", 2), ("V3", 20240301, "A01", 0),
                             ("V4", 20240110, "B02", 1), ("V5", 20231231, "A01", 1), ("V6", 20240401, "A01", 1)}
            Insert("D004_Subpoena_Main", "SubpoenaNo,SubpoenaDate,CompanyNo,InsAndOutAcc", voucher.Item1, voucher.Item2, voucher.Item3, voucher.Item4)
        Next
        For Each line In {("V1", "1101", "借", 1000D), ("V1", "4101", "貸", 1000D), ("V2", "1101", "借", 500D), ("V2", "4101", "貸", 500D),
                          ("V3", "5101", "借", 300D), ("V3", "1101", "貸", 300D), ("V4", "1101", "借", 9000D), ("V4", "4101", "貸", 9000D),
                          ("V5", "1101", "借", 7000D), ("V5", "4101", "貸", 7000D), ("V6", "4102", "借", 50D), ("V6", "6101", "借", 100D),
                          ("V6", "7101", "貸", 20D), ("V6", "8101", "贷", 10D), ("V6", "1101", "貸", 120D)}
            Insert("D004_Subpoena_Details", "SubpoenaNo,SubjectCode,Borrow,Amount", line.Item1, line.Item2, line.Item3, line.Item4)
        Next
        For Each opening In {("1101", "A01", 2023, "借", 1000D), ("1101", "A01", 2023, "貸", 300D), ("2204", "A01", 2023, "貸", 400D),
                             ("2204", "A01", 2023, "借", 100D), ("1101", "B02", 2021, "借", 50D)}
            Insert("D008_OpeningBalance", "SubjectCode,CompanyNo,FiscalYear,Borrow,OpeningBalance", opening.Item1, opening.Item2, opening.Item3, opening.Item4, opening.Item5)
        Next
        For Each transfer In {(2024, "A01", 1, "1101", 5000D), (2024, "A01", 2, "1101", 800D), (2023, "A01", 1, "1101", 4000D)}
            Insert("D021_InitialTransfersknot", "Year,CompanyNo,InsAndOutAcc,SubjectNo,Amount", transfer.Item1, transfer.Item2, transfer.Item3, transfer.Item4, transfer.Item5)
        Next
    End Sub

    <Fact>
    Sub SubjectsAndTheirUse()
        Assert.True(上層子科目是否存在("1101"))
        Assert.False(上層子科目是否存在("1109"))
        Assert.True(檢查有無子科目("11"))
        Assert.False(檢查有無子科目("1101"))
        Dim used = False
        ' Shown runs the call and is compared with the messages it displayed: the used subject
        ' 1101 gives True and one warning, while the unknown 1109 gives neither.
        Assert.Equal({"上層科目: 1101已經有使用，不可以變更為統制科目。"}, Shown(Sub() used = 上層科目是否有使用("1101")))
        Assert.True(used)
        Assert.Empty(Shown(Sub() used = 上層科目是否有使用("1109")))
        Assert.False(used)
        Assert.True(科目是否存在("1101"))
        ' 11 has a row, yet as a control subject it is expected to give False here, and an empty
        ' name when False is passed below.
        Assert.False(科目是否存在("11"))
        Assert.Equal("流動資產", 取得科目名稱("11"))
        Assert.Equal("", 取得科目名稱("11", False))
        Assert.Equal("現金", 取得科目名稱("1101", False))
    End Sub

    <Fact>
    Sub DebitOrCreditSide()
        Assert.Equal("借", 取得科目借貸別("1101"))
        ' LendingType values of 1 and -1 both give 借, 0 gives 貸, and a missing code gives an empty
        ' string.
        Assert.Equal("借", 取得科目借貸別("1103"))
        Assert.Equal("貸", 取得科目借貸別("4101"))
        Assert.Equal("", 取得科目借貸別("9999"))
        Dim side = ""
        Assert.Equal({"會計科目:9001 借貸別不詳，請到會計科目內設定。"}, Shown(Sub() side = 取得科目借貸別("9001")))
        Assert.Equal("貸", side)
    End Sub

    <Fact>
    Sub SplitSubjectText()
        Dim code As New TextBox, title As New TextBox
        Assert.True(分解科目("1101 -- 現金", code, title))
        ' The code keeps the space before the -- separator, and text without the separator gives
        ' False.
        Assert.Equal(("1101 ", "現金"), (code.Text, title.Text))
        Assert.False(分解科目("1101", code, title))
        Dim subject = "", name = ""
        Assert.True(分解科目回傳("4101 -- 銷貨收入", subject, name))
        Assert.Equal(("4101 ", "銷貨收入"), (subject, name))
        ' A bare code is trimmed and its title is read from the table; blank input gives False and
        ' leaves the ByRef subject untouched.
        Assert.True(分解科目回傳(" 1102 ", subject, name))
        Assert.Equal(("1102", "銀行存款"), (subject, name))
        Assert.False(分解科目回傳("9999", subject, name))
        subject = "原值"
        Assert.False(分解科目回傳(" ", subject, name))
        Assert.Equal("原值", subject)
    End Sub

    <Fact>
    Sub SubjectLists()
        Dim combo As New ComboBox
        combo.Items.Add("舊項目")
        會計科目清單(combo)
        Assert.Equal(12, combo.Items.Count)
        Assert.Equal("1101 -- 現金", combo.Items(1))
        載入會計科目與名稱(combo)
        Assert.Equal(11, combo.Items.Count)
        Assert.Equal("9001 - 雜項", combo.Items(10))
        Dim ds As New DataSet, grid As New DataGridView
        S002_Load科目清單(ds, "11", grid)
        Assert.Equal({"1101", "1102", "1103"}, CType(grid.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("AccountCode"))))
        S002_Load科目清單(ds, "", grid)
        Assert.Equal(11, CType(grid.DataSource, DataView).Count)
        Assert.Equal("薪資", S001_Load會計科目().Rows(7)("AccountTitle"))
    End Sub

    <Fact>
    Sub AccountTotalsByBookAndOpening()
        Dim total = Function(sd As String, account As String, book As Integer, findYear As Integer, goYear As String) _
            取得科目合計(0, sd, account, #2024-01-01#, #2024-12-31#, findYear, "A01", book, goYear)
        ' 5580 is V1's debit of 1000, less the credits of V3 (book 0) at 300 and V6 at 120, plus
        ' book 1's 2024 transfer of 5000.
        Assert.Equal(5580D, total("借", "1101", 1, 2024, "0"))
        ' Book 2 gives V2's 500, less V3's 300, plus its own 800 transfer, so a book-0 voucher
        ' counts in either book.
        Assert.Equal(1000D, total("借", "1101", 2, 2024, "0"))
        Assert.Equal(1000D, total("貸", "4101", 1, 2024, "0"))
        Dim combined = 0D
        ' Book 0 warns and adds both books: 1000 + 500 - 300 - 120 + 5000 + 800 = 6880.
        Assert.Equal({"取得期初金額加總，內外帳不明，請回報原廠工程師"}, Shown(Sub() combined = total("借", "1101", 0, 2024, "0")))
        Assert.Equal(6880D, combined)
        ' With goYear 1, the 700 opening balance stands in for the 800 transfer: 700 + 500 - 300 =
        ' 900.
        Assert.Equal(900D, total("借", "1101", 2, 2024, "1"))
        Assert.Equal(4580D, total("借", "1101", 1, 2023, "1"))
    End Sub

    <Fact>
    Sub OpeningsAndTransfers()
        Assert.Equal(2024, 取得查詢起始年度(2024))
        Assert.Equal(1999, 取得查詢起始年度(2023))
        Assert.True(是否曾結轉(2024, "A01", 1))
        Assert.False(是否曾結轉(2024, "A01", 2))
        Assert.False(是否曾結轉(2024, "B02", 1))
        Assert.Equal("2023", 取得開帳年度("A01"))
        Assert.Equal("2021", 取得開帳年度("B02"))
        Assert.Equal(5000D, 取得期初金額加總("1101", 2024, "A01", 1))
        Dim sum = 0D
        ' Book 3 warns once and sums both 2024 transfers, 5000 + 800.
        Assert.Single(Shown(Sub() sum = 取得期初金額加總("1101", 2024, "A01", 3)))
        Assert.Equal(5800D, sum)
        ' Openings net by side: 1101 is 1000 debit less 300 credit, 2204 is 400 credit less 100
        ' debit, and 110 matches no row.
        Assert.Equal(700.0, 取得開帳期初金額("1101", "A01", 1))
        Assert.Equal(300.0, 取得開帳期初金額("2204", "A01", 1))
        Assert.Equal(0.0, 取得開帳期初金額("110", "A01", 1))
    End Sub

    <Fact>
    Sub PeriodProfit()
        ' 580 is 4101's 1000 + 7101's 20 + 8101's 10 - 4102's 50 - 6101's 100 - 5101's 300,
        ' counting book-0 V3 and V6's line marked 贷; with no company, V4's 9000 is added for 9580.
        Assert.Equal(580D, 本期損益計算(#2024-01-01#, #2024-12-31#, 2024, "A01", "1", "0", "A01"))
        Assert.Equal(9580D, 本期損益計算(#2024-01-01#, #2024-12-31#, 2024, "A01", "1", "0", ""))
    End Sub

    <Fact>
    Sub MappedAccounts()
        Insert("D002_MateAccount", "Pname,MateAccount", "銷項稅額", "2204")
        Insert("D002_MateAccount", "Pname,MateAccount", "应收帐款", "1131")
        Dim number = "x", title = "y"
        Assert.True(取得對應科目("销货税额", number, title))
        Assert.Equal(("2204", "銷項稅額"), (number, title))
        Assert.False(取得對應科目("零用金", number, title))
        Assert.Equal(("", ""), (number, title))
        number = "x"
        Assert.False(取得對應科目("不明科目", number, title))
        Assert.Equal("", number)
        ' The second name finds the row stored under the simplified 应收帐款, and 1131 comes back even
        ' though D001 has no such subject.
        Assert.Equal("1131", 取得系統對應科目("應收帳款", "应收帐款"))
        Assert.Equal("", 取得系統對應科目("應付帳款", "应付帐款"))
    End Sub

    <Fact>
    Sub BankAccounts()
        Insert("CompanyAccount", "CompanyNo,CompanyName", "B02", "乙印刷有限公司")
        For Each bank In {("台銀-001", "台灣銀行", "001-123", "支票存款", "1102", "A01"), ("土銀-002", "土地銀行", "002-456", "活期存款", "1103", "A01"),
                          ("台銀-003", "台灣銀行", "003-789", "支票存款", "1102", "B02")}
            Insert("BankAccount", "BKACC0,BKACC2,BKACC3,BKACC4,BKACC10,CompanyNo", bank.Item1, bank.Item2, bank.Item3, bank.Item4, bank.Item5, bank.Item6)
        Next
        Dim combo As New ComboBox
        開啟帳戶清單(combo, "支票")
        Assert.Equal({"台銀-001", "台銀-003"}, combo.Items.Cast(Of String))
        開啟帳戶清單(combo, "支票", "A01")
        Assert.Equal({"台銀-001"}, combo.Items.Cast(Of String))
        開啟帳戶清單(combo, "", "B02")
        Assert.Equal({"台銀-003"}, combo.Items.Cast(Of String))
        Dim number = "", serial = "", bankName = "", subject = "原科目"
        取得帳戶資料("土銀-002", number, serial, bankName, subject)
        Assert.Equal(("土銀-002", "002-456", "土地銀行", "1103"), (number, serial, bankName, subject))
        取得帳戶資料("無此帳戶", number, serial, bankName, subject)
        Assert.Equal(("", "", "", "1103"), (number, serial, bankName, subject))
        Assert.Equal("1102", 取得銀行存款會計科目("台銀-003"))
        Assert.True(取得銀行名稱帳戶號碼("台銀-001", bankName, number))
        Assert.Equal(("台灣銀行", "001-123"), (bankName, number))
        Assert.False(取得銀行名稱帳戶號碼("無此帳戶", bankName, number))
        Assert.Equal("乙印刷有限公司", 取得銀行帳戶公司全銜("台銀-003"))
        Assert.Equal("範例貿易公司", 取得銀行帳戶公司全銜("台銀-001"))
    End Sub
End Class
