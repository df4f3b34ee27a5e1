' SPrint05 as one of its forms uses it: the data set up once, then the licence count, the company
' list and the letterhead fonts read back. The connection string comes from SPRINT05_SQL.
Module Program
    Sub Main()
        ' True sends the database helpers down their SqlClient branch, where PwsSourceString is a
        ' full connection string rather than an Access file path.
        SqlVerFlag = True
        PwsSourceString = Environment.GetEnvironmentVariable("SPRINT05_SQL")
        Console.WriteLine("建立資料表: " & SqlCommandFun(IO.File.ReadAllText(IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Schema.sql"))))
        ' A01 is added directly once the schema script has run, since that script must already
        ' have created CompanyAccount.
        Using connection As New SqlClient.SqlConnection(PwsSourceString),
              command As New SqlClient.SqlCommand("INSERT INTO CompanyAccount (CompanyNo, CompanyName) VALUES (@no, @name)", connection)
            command.Parameters.AddWithValue("@no", "A01")
            command.Parameters.AddWithValue("@name", "範例印刷股份有限公司")
            connection.Open()
            command.ExecuteNonQuery()
        End Using
        ' These are the settings 讀取字型 later reads into CompanyFontSetBas; only the company-name
        ' font and the telephone italic are set, so the other fields get whatever 讀取字型 gives when
        ' no setting exists.
        SaveSystemSetting("CompanyNameFont", "FontName", "標楷體")
        SaveSystemSetting("CompanyNameFont", "FontSize", "20")
        SaveSystemSetting("CompanyNameFont", "FontBold", "True")
        SaveSystemSetting("TelFont", "FontItalic", "True")

        CompanyNameAuthorize = 取得公司授權數()
        Console.WriteLine("授權公司數: " & CompanyNameAuthorize)
        Dim companies As New ComboBox
        載入公司清單(companies, "")
        Console.WriteLine("公司清單: " & String.Join(", ", companies.Items.Cast(Of String)) & "，選取 " & companies.Text)
        讀取字型()
        ' Tuples pair a label with each of the six FontSetting fields, so one loop prints them
        ' all.
        For Each font In {("公司名稱", CompanyFontSetBas.CompanyFont), ("英文名稱", CompanyFontSetBas.EnglishCompanyName),
                          ("中文地址", CompanyFontSetBas.AddressFontTw), ("英文地址", CompanyFontSetBas.AddressFontEn),
                          ("電話", CompanyFontSetBas.TelFont), ("傳真", CompanyFontSetBas.FaxFont)}
            Console.WriteLine(font.Item1 & "字型: " & font.Item2.FontName & " " & font.Item2.FontSize & " " & font.Item2.FontStyle.ToString())
        Next
    End Sub
End Module
