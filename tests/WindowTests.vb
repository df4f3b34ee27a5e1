' Jobs 23 (windows and dialogs), 24 (Excel version), 10 (Excel export) and 3 (licence refusals).
Public Class WindowTests
    <Fact>
    Sub ToolTipStyleOfBothModules()
        ' Runs both modules' style routines on a fresh ToolTip each, so the two must set the same
        ' balloon shape, colours and icon.
        For Each style In New Action(Of ToolTip)() {AddressOf ModSPrint04.工具提示樣式, AddressOf 公用程序.工具提示樣式}
            Dim tip As New ToolTip
            style(tip)
            Assert.True(tip.IsBalloon)
            Assert.Equal(Color.FromArgb(255, 233, 233, 182), tip.BackColor)
            Assert.Equal(Color.Blue, tip.ForeColor)
            Assert.Equal(ToolTipIcon.Info, tip.ToolTipIcon)
        Next
    End Sub

    <Fact>
    Sub LabelTurnsBoldAndBack()
        Dim label As New Label With {.Font = New Font(FontFamily.GenericSansSerif, 12)}
        ' A flag of 1 makes the font bold and 0 makes it regular again; the size stays at 12
        ' either way.
        to字體加租(label, 1)
        Assert.True(label.Font.Bold)
        Assert.Equal(12.0F, label.Font.Size)
        to字體加租(label, 0)
        Assert.False(label.Font.Bold)
    End Sub

    <Fact>
    Sub FormsLaidOutOnTheScreen()
        Dim screenArea = Screen.PrimaryScreen.WorkingArea
        Using list As New Form, detail As New Form
            ' The detail form takes a fixed 300 pixels at the right and the list fills the rest
            ' from the left edge. For example, a working area 1920 wide gives the list a width of
            ' 1620, and the detail form starts at 1620.
            Alifrom(list, detail, 300)
            Assert.Equal(0, list.Left)
            Assert.Equal(screenArea.Width - 300, list.Width)
            Assert.Equal(list.Width, detail.Left)
            Assert.Equal(300, detail.Width)
        End Using
        Using form As New Form
            FromSize(form, 900, 650)
            ' Screens larger than 1024 by 768 centre the form. For example, 1920 by 1080 gives
            ' left (1920-900)\2 = 510 and top (1080-650)\2 = 215. Smaller screens maximise it
            ' instead.
            If Screen.PrimaryScreen.Bounds.Width > 1024 Or Screen.PrimaryScreen.Bounds.Height > 768 Then
                Assert.Equal(New Rectangle((Screen.PrimaryScreen.Bounds.Width - 900) \ 2, (Screen.PrimaryScreen.Bounds.Height - 650) \ 2, 900, 650), form.Bounds)
            Else
                Assert.Equal(FormWindowState.Maximized, form.WindowState)
            End If
        End Using
    End Sub

    <Fact>
    Sub FontListAndBalloon()
        Dim combo As New ComboBox
        GetFontList(combo)
        Assert.NotEmpty(combo.Items)
        Using form As New Form, tip As New ToolTip
            form.Show()
            ' Reads the tooltip's non-public window control by reflection, so its visibility and
            ' text can be checked directly.
            Dim window = CType(GetType(ToolTip).GetField("tooltip_window", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(tip), Control)
            顯示氣球提示(tip, form, "")
            Assert.False(window.Visible)
            顯示氣球提示(tip, form, "提示")
            Assert.True(window.Visible)
            ' The shown text is the message, a newline and a single space.
            Assert.Equal("提示" & Environment.NewLine & " ", window.Text)
        End Using
    End Sub

    <Fact>
    Sub MsgBoxAShowsTheSystemInformationWindow()
        Assert.Equal({"請先存檔"}, Shown(Sub() MsgBoxA("請先存檔")))
        ' Expects false while the test runs.
        Assert.False(PrevInstance())
    End Sub

    <Fact>
    Sub ExcelVersionFromTheRegistry()
        ' With no Office key under LocalMachine, the result is "-1".
        Assert.Equal("-1", 取得excel版本())
        Using office = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\Microsoft\Office")
            Try
                office.CreateSubKey("16.0\Excel").Close()
                office.CreateSubKey("12.0\Word").Close()
                ' A 16.0 Excel key and a 12.0 key holding only Word are not reported. Only the
                ' 11.0 Excel key added next yields a version.
                Assert.Equal("-1", 取得excel版本())
                office.CreateSubKey("11.0\Excel").Close()
                Assert.Equal("11.0", 取得excel版本())
            Finally
                ' Removes the whole Office key tree, so the first assertion holds again on the
                ' next run.
                Microsoft.Win32.Registry.LocalMachine.DeleteSubKeyTree("Software\Microsoft\Office")
            End Try
        End Using
    End Sub
End Class

Public Class ExcelExportTests
    <Fact>
    Sub SaveAsExcelWritesEveryCell()
        Dim table As New DataTable
        table.Columns.Add("品名") : table.Columns.Add("數量", GetType(Integer))
        table.Rows.Add("名片", 200) : table.Rows.Add("海報", 5)
        Dim path = IO.Path.Combine(IO.Path.GetTempPath(), "匯出" & Guid.NewGuid.ToString("N"))
        Dim bar As New ToolStripProgressBar
        Assert.Equal({"轉存完畢"}, Shown(Sub() SaveAsExcel(table, path, bar)))
        ' Expects SaveAsExcel to append the extension to the caller's path variable.
        Assert.EndsWith(".Xls", path)
        ' Writes a header row and then one tab-separated line per data row, with integers written
        ' as plain text.
        Assert.Equal({"品名" & vbTab & "數量", "名片" & vbTab & "200", "海報" & vbTab & "5"}, IO.File.ReadAllLines(path))
        Assert.Equal(bar.Maximum, bar.Value)
        IO.File.Delete(path)
    End Sub

    <Fact>
    Sub SaveAsExcelReportsAFailure()
        Dim table As New DataTable
        table.Columns.Add("品名")
        ' A folder that does not exist makes the save fail, which should produce exactly one
        ' message.
        Dim texts = Shown(Sub() SaveAsExcel(table, "/no/such/folder/匯出.xls", New ToolStripProgressBar))
        Assert.StartsWith("匯出失敗，原因如下：", Assert.Single(texts))
    End Sub
End Class

Public Class LicenceTests
    <Fact>
    Sub LicenceCodesThatCannotBeVerifiedGiveZero()
        Assert.Equal(0S, 還原公司授權數("ABCQUJD-162"))
        Assert.Equal(0S, 還原公司授權數("PWDQUJD-163"))
        ' Starting at -1 proves the call really assigned the zero.
        Dim count As Short = -1
        Dim texts = Shown(Sub() count = 還原公司授權數("PWDQUJD-162"))
        Assert.Equal(0S, count)
        ' This code returns zero and also shows one message naming the module, unlike the two
        ' silent cases above.
        Assert.EndsWith("模組: 還原公司授權碼。", Assert.Single(texts))
    End Sub
End Class
