' Jobs 2 to 7 of shared/JOBS.md: company accounts, the licence count, the trial row limit,
' settings, letterhead fonts and user permission, against the SQL Server stand-in.
Public Class CompanyTests
    ''' <summary>
    ''' Each test gets a new instance with these three accounts, inserted as B02, A01, C03 so that
    ''' insertion order differs from CompanyNo order.
    ''' </summary>
    Public Sub New()
        Fresh("CompanyAccount", "SystemSet")
        For Each company In {("B02", "乙印刷有限公司"), ("A01", "甲印刷股份有限公司"), ("C03", "丙紙業")}
            Insert("CompanyAccount", "CompanyNo,CompanyName", company.Item1, company.Item2)
        Next
    End Sub

    <Fact>
    Sub DefaultAccountNameAndValues()
        Dim name = ""
        ' The expected A01 is the lowest CompanyNo rather than the first row inserted, and the
        ' ByRef name receives that row's CompanyName.
        Assert.Equal("A01", 取得預設公司帳號(name))
        Assert.Equal("甲印刷股份有限公司", name)
        Assert.Equal("丙紙業", 取得單一值("CompanyAccount", "CompanyNo", "CompanyName", "C03", "'"))
        Assert.Equal("", 取得單一值("CompanyAccount", "CompanyNo", "CompanyName", "Z99", "'"))
        ' Both module versions of this lookup expect B02, the row inserted first, not the A01
        ' returned above.
        Assert.Equal("B02", ModSPrint04.取得預設公司別())
        Assert.Equal("B02", 公用程序.取得預設公司別())
        ' The lowercase key b02 still finds the B02 row.
        Assert.Equal("乙印刷有限公司", ModSPrint04.取得公司全銜("b02"))
        Assert.Equal("乙印刷有限公司", 公用程序.取得公司全銜("B02"))
        Assert.Equal("", 公用程序.取得公司全銜("Z99"))
        Assert.True(驗證公司別("C03"))
        Assert.False(驗證公司別("Z99"))
        Fresh("CompanyAccount")
        Assert.Equal("", 取得預設公司帳號(name))
        Assert.Equal("", name)
    End Sub

    <Fact>
    Sub CompanyListHoldsAsManyAsTheLicenceAllows()
        Dim combo As New ComboBox
        ' CompanyNameAuthorize caps how many accounts are loaded. With 2, only A01 and B02 appear
        ' and C03 is dropped, and an empty second argument leaves the first item selected.
        CompanyNameAuthorize = 2
        載入公司清單(combo, "")
        Assert.Equal({"A01", "B02"}, combo.Items.Cast(Of String))
        Assert.Equal("A01", combo.Text)
        CompanyNameAuthorize = 3
        載入公司清單(combo, "C03")
        Assert.Equal(3, combo.Items.Count)
        Assert.Equal("C03", combo.Text)
        CompanyNameAuthorize = 1
    End Sub

    <Fact>
    Sub LicenceCountIsOneWithoutAValidCode()
        ' Without a CompanyCode row the count is 1, and the code stored next still gives 1.
        Assert.Equal(1S, 取得公司授權數())
        Insert("SystemSet", "SectionName,SetName,FValue", "SystemSet", "CompanyCode", "PWDQUJD-163")
        Assert.Equal(1S, 取得公司授權數())
    End Sub

    <Fact>
    Sub TrialRowLimitBlocksOnlyTheTrialPastItsLimit()
        Assert.False(驗證總筆數("CompanyAccount", 2))
        ' TryVerFlag is shared, so Finally restores True even when an assertion fails.
        TryVerFlag = False
        Try
            Dim blocked = False
            ' Three rows against a limit of 3 pass silently. Only once the rows exceed the limit
            ' does the call show the message and return True.
            Assert.Empty(Shown(Sub() blocked = 驗證總筆數("CompanyAccount", 3)))
            Assert.False(blocked)
            Assert.Equal({"抱歉，本功能試用筆數已滿。"}, Shown(Sub() blocked = 驗證總筆數("CompanyAccount", 2)))
            Assert.True(blocked)
        Finally
            TryVerFlag = True
        End Try
    End Sub
End Class

Public Class SettingTests
    Public Sub New()
        Fresh("SystemSet", "SystemOptionSet", "系統選項設定", "D056_PersonalSet", "D001_Jurisdiction_Details")
    End Sub

    <Fact>
    Sub SystemSettingsInsertThenUpdate()
        ' A missing section and key give back the supplied default. A second save of the same pair
        ' updates it, so one row remains.
        Assert.Equal("預設", GetSystemSetting("列印", "紙張", "預設"))
        SaveSystemSetting("列印", "紙張", "A4")
        SaveSystemSetting("列印", "紙張", "B5")
        Assert.Equal("B5", GetSystemSetting("列印", "紙張", "預設"))
        Assert.Equal(1L, 取得總筆數("SELECT COUNT(*) FROM SystemSet"))
    End Sub

    <Fact>
    Sub LongSetsKeepValueAndLongValueApart()
        Assert.Equal("無", GetLongSet("備註", "無", 0))
        ' Index 0 reads and writes the short value and index 1 the long value, both on the one row
        ' per name. A row written only at index 1 reads the default at index 0.
        WriteLongSet("備註", "短'值", 0)
        WriteLongSet("備註", "長值", 1)
        WriteLongSet("備註", "新短值", 0)
        Assert.Equal("新短值", GetLongSet("備註", "無", 0))
        Assert.Equal("長值", GetLongSet("備註", "無", 1))
        WriteLongSet("說明", "只有長值", 1)
        Assert.Equal("無", GetLongSet("說明", "無", 0))
        Assert.Equal(2L, 取得總筆數("SELECT COUNT(*) FROM SystemOptionSet"))
    End Sub

    <Fact>
    Sub OptionRecordsInsertThenUpdateValueOrSpare()
        寫入系統選項設定記錄("稅率", "5", 0)
        寫入系統選項設定記錄("稅率", "5%", 1)
        寫入系統選項設定記錄("稅率", "6", 0)
        寫入系統選項設定記錄("幣別", "新台幣", 1)
        ' The third argument picks the column: 0 writes 值 and 1 writes 備用. The later 0 write for
        ' 稅率 changes 值 while 5% stays in 備用.
        Assert.Equal("6", 取得單一值("系統選項設定", "名稱", "值", "稅率", "'"))
        Assert.Equal("5%", 取得單一值("系統選項設定", "名稱", "備用", "稅率", "'"))
        Assert.Equal("新台幣", 取得單一值("系統選項設定", "名稱", "備用", "幣別", "'"))
        Assert.Equal("", 取得單一值("系統選項設定", "名稱", "值", "幣別", "'"))
    End Sub

    <Fact>
    Sub PersonalSettingsPerUser()
        ' Settings are keyed by user as well, so two users make two rows. WritePersonalSet returns
        ' True for both insert and update, and a missing key gives an empty string.
        Assert.True(WritePersonalSet("王小明", "報價", "欄寬", "120"))
        Assert.True(WritePersonalSet("王小明", "報價", "欄寬", "150"))
        Assert.True(WritePersonalSet("李大同", "報價", "欄寬", "90"))
        Assert.Equal("150", GetPersonalSet("王小明", "報價", "欄寬"))
        Assert.Equal("90", GetPersonalSet("李大同", "報價", "欄寬"))
        Assert.Equal("", GetPersonalSet("李大同", "報價", "欄高"))
        Assert.Equal(2L, 取得總筆數("SELECT COUNT(*) FROM D056_PersonalSet"))
    End Sub

    <Fact>
    Sub LetterheadFontsFromSettings()
        For Each setting In {("FontName", "標楷體"), ("FontSize", "20"), ("FontBold", "True"), ("FontItalic", "1"), ("FontStrikethru", "0")}
            SaveSystemSetting("CompanyNameFont", setting.Item1, setting.Item2)
        Next
        ' The fax font gets values that are not plain flags: 是 reads as true for strikethru and "
        ' 0 " as false. Size 3 ends up as 12, and the unset FontName falls back to 新細明體.
        SaveSystemSetting("FaxFont", "FontSize", "3")
        SaveSystemSetting("FaxFont", "FontBold", " 0 ")
        SaveSystemSetting("FaxFont", "FontStrikethru", "是")
        For i = 1 To 2
            讀取字型()
        Next
        With CompanyFontSetBas.CompanyFont
            Assert.Equal(("標楷體", 20.0F, True, True, False), (.FontName, .FontSize, .FontBold, .FontItalic, .FontStrikethru))
            Assert.Equal(FontStyle.Bold Or FontStyle.Italic, .FontStyle)
        End With
        With CompanyFontSetBas.FaxFont
            Assert.Equal(("新細明體", 12.0F, False, False, True), (.FontName, .FontSize, .FontBold, .FontItalic, .FontStrikethru))
            Assert.Equal(FontStyle.Strikeout, .FontStyle)
        End With
        Assert.Equal(12.0F, CompanyFontSetBas.EnglishCompanyName.FontSize)
        Assert.Equal(FontStyle.Regular, CompanyFontSetBas.TelFont.FontStyle)
    End Sub

    <Fact>
    Sub PermissionByRightInEitherLanguage()
        Insert("D001_Jurisdiction_Details", "UserName,ItemName,iRead,iWrite,iDelete", "王小明", "報價單", 1, 1, 0)
        UserName = "admin"
        Assert.True(GetUserAdmission("出貨單", "", "刪除", True))
        UserName = "王小明"
        Assert.True(GetUserAdmission("報價單", "", "讀", False))
        Assert.True(GetUserAdmission("", "報價單", "iEdit", False))
        Dim allowed = True
        ' With the last argument False, a denial shows nothing; with True, it shows a message
        ' naming the item.
        Assert.Empty(Shown(Sub() allowed = GetUserAdmission("出貨單", "", "讀", False)))
        Assert.False(allowed)
        Assert.Equal({"抱歉! 您的權限不足以執行此功能，請向您的系統管理員諮詢。" & vbCrLf & "權限項目: 報價單"},
                     Shown(Sub() allowed = GetUserAdmission("報價單", "", "iDelete", True)))
        Assert.False(allowed)
    End Sub
End Class
