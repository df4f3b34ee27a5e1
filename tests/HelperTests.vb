' Jobs 19 to 24 and 30 of shared/JOBS.md: the helpers that need no database.
Public Class DateTests
    <Fact>
    Sub PreviousDayCrossesMonthAndYear()
        ' Covers a plain day, a leap February and a year boundary.
        Assert.Equal(#2024-03-14#, 取得前一天(#2024-03-15#))
        Assert.Equal(#2024-02-29#, 取得前一天(#2024-03-01#))
        Assert.Equal(#2023-12-31#, 取得前一天(#2024-01-01#))
        Assert.Equal(#2023-02-28#, EndOfMonth(#2023-02-10#))
    End Sub

    <Fact>
    Sub LongNumberToDateRefusesImpossibleDates()
        ' Eight-digit yyyymmdd text becomes a date. A date that does not exist, or seven-digit
        ' text, gives Nothing.
        Assert.Equal(#2024-02-29#, 長整數轉日期("20240229"))
        Assert.Equal(Nothing, 長整數轉日期("20230229"))
        Assert.Equal(Nothing, 長整數轉日期("20241301"))
        Assert.Equal(Nothing, 長整數轉日期("2024011"))
    End Sub

    <Fact>
    Sub MonthsLaterKeepsTheDayWithinTheMonth()
        ' The day is clamped to the target month's last day: 31 Jan 2024 plus 1 month is 29 Feb,
        ' 30 Nov 2024 plus 15 months is 28 Feb 2026, and minus 2 months goes back to 30 Nov 2023.
        Assert.Equal(#2024-02-29#, 幾月後(#2024-01-31#, 1))
        Assert.Equal(#2025-02-15#, 幾月後(#2024-11-15#, 3))
        Assert.Equal(#2026-02-28#, 幾月後(#2024-11-30#, 15))
        Assert.Equal(#2023-11-30#, 幾月後(#2024-01-31#, -2))
    End Sub

    <Fact>
    Sub SplitNumericDateGivesRepublicYearOnRequest()
        Dim y, m, d As Integer
        ' A last argument of 1 gives the Republic year, 2024 − 1911 = 113, while 0 keeps 2024.
        Assert.True(分解數值日期("20240315", y, m, d, 1))
        Assert.Equal({113, 3, 15}, {y, m, d})
        Assert.True(分解數值日期("20240315", y, m, d, 0))
        Assert.Equal(2024, y)
        ' Besides the impossible 30 Feb and the seven-digit text, 1998 is also refused.
        Assert.False(分解數值日期("19981231", y, m, d, 0))
        Assert.False(分解數值日期("20240230", y, m, d, 0))
        Assert.False(分解數值日期("2024031", y, m, d, 0))
    End Sub

    <Fact>
    Sub CheckYearMonthNamesWhatIsWrong()
        Dim ok As Boolean
        ' Each fault shows one message naming it and makes CheckYYYYMM return False.
        Assert.Empty(Shown(Sub() ok = CheckYYYYMM("202405")))
        Assert.True(ok)
        Assert.Equal({"yyyymm 月份格式必須數字"}, Shown(Sub() ok = CheckYYYYMM("20245")))
        Assert.False(ok)
        Assert.Equal({"yyyymm年份格式為 1900~9999"}, Shown(Sub() ok = CheckYYYYMM("189912")))
        Assert.Equal({"yyyymm月份格式為 1-12"}, Shown(Sub() ok = CheckYYYYMM("202413")))
        Assert.False(ok)
    End Sub
End Class

Public Class UnitTests
    <Fact>
    Sub ConvertUnitCallsEachConversion()
        ' Each tuple holds from unit, to unit, value and expected result at 2 places. For example,
        ' 200 吋 × 2.54 = 508 公分, which is 5.08 米.
        Dim cases = {("公分", "米", 150D, 1.5D), ("mm", "米", 2500D, 2.5D), ("吋", "米", 200D, 5.08D), ("台寸", "米", 100D, 3.03D),
                     ("吋", "寸", 10D, 8.4D), ("米", "寸", 1D, 33D), ("CM", "寸", 10D, 3.3D), ("mm", "寸", 100D, 3.3D),
                     ("吋", "公分", 2D, 5.08D), ("米", "公分", 1.5D, 150D), ("mm", "公分", 25D, 2.5D), ("寸", "公分", 10D, 30.3D),
                     ("台寸", "吋", 10D, 11.93D), ("米", "吋", 1D, 39.37D), ("公分", "吋", 10D, 3.94D),
                     ("mm", "吋", 100D, 3.94D)}
        For Each c In cases
            Assert.Equal(c.Item4, 轉換單位(c.Item3, c.Item1, c.Item2, 2))
        Next
        ' The same unit on both sides returns the value unchanged, and an unknown unit gives 0.
        Assert.Equal(7D, 轉換單位(7, "米", "米", 2))
        Assert.Equal(0D, 轉換單位(7, "公斤", "米", 2))
    End Sub

    <Fact>
    Sub RoundAHonoursPlacesAndRoundsWholeNumbers()
        Assert.Equal(1234.57, RoundA(1234.567, 2))
        Assert.Equal(1234.0, RoundA(1234.467, 0, 1))
        Assert.Equal(0.0, RoundA(0, 2))
        ' The format has one # per decimal place, but 9 places give only two.
        Assert.Equal("########0.###", 小數點格式字串(3))
        Assert.Equal("########0.##", 小數點格式字串(9))
    End Sub
End Class

Public Class TextTests
    <Fact>
    Sub NoNullTrimsAndEmptiesNulls()
        Assert.Equal("", NoNull(DBNull.Value))
        Assert.Equal("", NoNull(Nothing))
        Assert.Equal("a b", NoNull("  a b "))
    End Sub

    <Fact>
    Sub CheckPathEndsWithBackslashAndRefusesBadDrives()
        ' A blank path gives an empty string. Otherwise a single leading backslash is doubled, a
        ' doubled inner one collapses and a trailing backslash is added.
        Assert.Equal("", CheckPath(" "))
        Assert.Equal("\\share\", CheckPath("\share"))
        Assert.Equal("D:\data\", CheckPath("D:\\data"))
        Dim result = ""
        ' A path starting with a digit shows an error, yet it is still returned with its trailing
        ' backslash.
        Assert.Equal({"路徑錯誤: " & vbCrLf & "1abc"}, Shown(Sub() result = CheckPath("1abc")))
        Assert.Equal("1abc\", result)
    End Sub

    <Fact>
    Sub CodesNameProcessAndPrintKinds()
        Assert.Equal("軋型", 取得類別(2))
        Assert.Equal("", 取得類別(9))
        Assert.Equal("再版重拼", Get印件別Str(3))
        Assert.Equal("不詳", Get印件別Str(9))
    End Sub

    <Fact>
    Sub SplitLettersFromDigits()
        Dim en = "x", nu = "y"
        分離英數字("AB123", en, nu)
        Assert.Equal(("AB", "123"), (en, nu))
        分離英數字("123", en, nu)
        Assert.Equal(("", "123"), (en, nu))
        分離英數字("ABC", en, nu)
        ' Text with no digits leaves both outputs untouched, so they keep the previous call's
        ' values.
        Assert.Equal(("", "123"), (en, nu))
    End Sub

    <Fact>
    Sub KeyinNumberTakesDigitsSignPointAndBackspace()
        Assert.True(CKeyinNumber(Asc("5")))
        Assert.True(CKeyinNumber(Asc("-")))
        ' 8 is the Backspace key code.
        Assert.True(CKeyinNumber(8))
        Assert.False(CKeyinNumber(Asc("A")))
    End Sub

    <Fact>
    Sub MemoFieldEnterOnlyForEnterAtTheEnd()
        Dim memo As New TextBox With {.Multiline = True, .Text = "第一行" & vbCrLf}
        Dim plain As New TextBox With {.Multiline = True, .Text = "第一行"}
        Dim further As New TextBox With {.Multiline = True, .Text = "第一行" & vbCrLf & "第二"}
        ' Only text ending with a line break, with 0 as the second argument, gives True.
        Assert.True(ModSPrint04.MemoFieldEnter(memo, 0))
        Assert.True(公用程序.MemoFieldEnter(memo, 0))
        Assert.False(ModSPrint04.MemoFieldEnter(memo, 2))
        Assert.False(公用程序.MemoFieldEnter(memo, 2))
        Assert.False(ModSPrint04.MemoFieldEnter(plain, 0))
        Assert.False(公用程序.MemoFieldEnter(further, 0))
    End Sub
End Class

Public Class MarginTests
    <Fact>
    Sub MarginOnCostOrOnPrice()
        ' With the last argument 1, 25 against 100 gives 25%. With 0, 100 and 125 give (125 − 100)
        ' / 125 = 20%. Zero inputs give 0.
        Assert.Equal(25.0F, 計算毛利率(25, 100, 0, 1))
        Assert.Equal(0.0F, 計算毛利率(25, 0, 0, 2))
        Assert.Equal(20.0F, 計算毛利率(0, 100, 125, 0))
        Assert.Equal(0.0F, 計算毛利率(0, 100, 0, 0))
    End Sub
End Class

Public Class CodeTextTests
    <Fact>
    Sub ChequeStatesBooksAndNumeralsRoundTrip()
        ' Each code survives a round trip through its text. Out-of-range codes give "0" for
        ' payables and 未兌 for receivables, and unknown text gives 0.
        For i = 0 To 3
            Assert.Equal(i, 應付票況ToInt(應付票況ToStr(i)))
        Next
        For i = 0 To 6
            Assert.Equal(i, 應收票況ToInt(應收票況ToStr(i)))
        Next
        Assert.Equal("0", 應付票況ToStr(9))
        Assert.Equal("未兌", 應收票況ToStr(9))
        Assert.Equal(0, 應付票況ToInt("不明"))
        ' The simplified spellings 作废 and 外帐 are accepted as well.
        Assert.Equal(3, 應付票況ToInt("作废"))
        Assert.Equal(2, Get內外帳2Int(Get內外帳2Txt(2)))
        Assert.Equal(1, Get內外帳2Int("外帐"))
        Assert.Equal("內外帳", Get內外帳2Txt(0))
        Assert.Equal(0, Get內外帳2Int("內外帳"))
        Assert.Equal("參", 金額大寫單字(3))
        Assert.Equal("??", 金額大寫單字(10))
    End Sub
End Class
