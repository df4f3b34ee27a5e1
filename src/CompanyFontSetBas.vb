''' <summary>
''' Holds six shared FontSetting values, one per letterhead field, which 讀取字型 fills; Program then
''' reads their FontName, FontSize and FontStyle, and nothing here sets them.
''' </summary>
Module CompanyFontSetBas
    ' 公司抬頭各欄的字型設定，由 CompanyFontSetBasold.讀取字型 從 SystemSet 讀入。
    Public Structure FontSetting
        Public FontName As String
        Public FontSize As Single
        Public FontBold As Boolean
        Public FontItalic As Boolean
        Public FontStrikethru As Boolean
        Public FontStyle As FontStyle
    End Structure

    Public CompanyFont As FontSetting
    Public EnglishCompanyName As FontSetting
    Public AddressFontTw As FontSetting
    Public AddressFontEn As FontSetting
    Public TelFont As FontSetting
    Public FaxFont As FontSetting
End Module
