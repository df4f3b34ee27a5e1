''' <summary>
''' Loads six company-letterhead font settings (company name, English name, two addresses,
''' telephone, fax) from stored system settings into the font objects held by CompanyFontSetBas.
''' 讀取字型 calls 設定讀取字型 once per font, and each call reads name, size, bold, italic and strikeout from
''' a settings section, fills in defaults, builds a FontStyle and writes the object back to the
''' matching CompanyFontSetBas member.
''' </summary>
Module CompanyFontSetBasold
    Public CompanyNameE, companyname, CompanyAddresTw As String
    Public CompanyFax, CompanyTel As String


    ''' <summary>
    ''' The same string is passed as both section and selector, so one name picks both the stored
    ''' section and the default size below.
    ''' </summary>
    Sub 讀取字型()
        設定讀取字型("CompanyNameFont", "CompanyNameFont", CompanyFontSetBas.CompanyFont)
        設定讀取字型("CompanyNameFontEn", "CompanyNameFontEn", CompanyFontSetBas.EnglishCompanyName)
        設定讀取字型("AddressFontTw", "AddressFontTw", CompanyFontSetBas.AddressFontTw)
        設定讀取字型("AddressFontEn", "AddressFontEn", CompanyFontSetBas.AddressFontEn)
        設定讀取字型("TelFont", "TelFont", CompanyFontSetBas.TelFont)
        設定讀取字型("FaxFont", "FaxFont", CompanyFontSetBas.FaxFont)

    End Sub
    Sub 設定讀取字型(ByVal Setion As String, ByVal F As String, ByRef FON As Object)
        Try
            With FON
                .FontName = GetSystemSetting(Setion, "FontName", "新細明體")
                ' A missing FontSize comes back as "0", which the size checks below replace.
                .FontSize = GetSystemSetting(Setion, "FontSize", "0")
                Select Case F
                    Case "CompanyNameFont"
                        ' Any size under 4, including that missing-setting 0, becomes 18 for this
                        ' font; a stored 10 is kept, a stored 3 becomes 18.
                        If .FontSize < 4 Then
                            .FontSize = 18
                        End If
                    Case "CompanyNameFontEn"
                        If .FontSize < 4 Then
                            .FontSize = 12
                        End If
                    ' Every other section falls back to 12 the same way.
                    Case "AddressFontTw", "AddressFontEn"
                        If .FontSize < 4 Then
                            .FontSize = 12
                        End If
                    Case "TelFont"
                        If .FontSize < 4 Then
                            .FontSize = 12
                        End If
                    Case "FaxFont"
                        If .FontSize < 4 Then
                            .FontSize = 12
                        End If
                End Select
                Dim BoldL1 As String
                BoldL1 = Trim(GetSystemSetting(Setion, "FontBold", "0"))
                ' Only "False" or "0" mean off; any other text, such as "True" or "1", turns bold
                ' on.
                If (BoldL1 = "False") Or (BoldL1 = "0") Then
                    .FontBold = False
                Else
                    .FontBold = True

                End If
                Dim ITR, StrikeL1 As String
                ITR = GetSystemSetting(Setion, "FontItalic", "0")
                ' Unlike bold, this value is not trimmed, so the comparison uses it exactly as
                ' stored.
                If (ITR = "False") Or (ITR = "0") Then
                    .FontItalic = False
                Else
                    .FontItalic = True
                End If
                StrikeL1 = GetSystemSetting(Setion, "FontStrikethru", "0")
                If (StrikeL1 = "False") Or (StrikeL1 = "0") Then
                    .FontStrikethru = False
                Else
                    .FontStrikethru = True
                End If
                ' Starting from Regular clears any style left on the object from an earlier read.
                .FontStyle = FontStyle.Regular
                If .FontBold = True Then
                    ' Adds up the FontStyle values from Regular, so a second read gives the same
                    ' style; bold plus italic gives 3.
                    .FontStyle = .FontStyle + FontStyle.Bold
                End If
                If .FontItalic = True Then
                    .FontStyle = .FontStyle + FontStyle.Italic
                End If
                If .FontStrikethru = True Then
                    .FontStyle = .FontStyle + FontStyle.Strikeout
                End If
            End With
            ' F chooses which CompanyFontSetBas member receives the finished object; a name
            ' outside these six cases is not stored there.
            Select Case F
                Case "CompanyNameFont"
                    CompanyFontSetBas.CompanyFont = FON
                Case "CompanyNameFontEn"
                    CompanyFontSetBas.EnglishCompanyName = FON
                Case "AddressFontTw"
                    CompanyFontSetBas.AddressFontTw = FON
                Case "AddressFontEn"
                    CompanyFontSetBas.AddressFontEn = FON
                Case "TelFont"
                    CompanyFontSetBas.TelFont = FON
                Case "FaxFont"
                    CompanyFontSetBas.FaxFont = FON
            End Select
        Catch ex As Exception
            ' A failure, such as a FontSize that cannot convert to a number, shows its message and
            ' skips the remaining steps for this font only.
            MsgBox(ex.Message)
        End Try

    End Sub

End Module
