' Jobs 8 and 11 to 18 of shared/JOBS.md: document numbers, pick lists, products, staff, machines,
' invoices and the change log, against the SQL Server stand-in.
Public Class NumberTests
    Public Sub New()
        Fresh("D004_Subpoena_Main", "ENLY_1", "CompanyAccount")
    End Sub

    <Fact>
    Sub NewNumberFollowsTheMonthAndItsPrefix()
        ' Numbers follow the clock, so the expected values are built from this month and last
        ' month in yyyyMM.
        Dim month = Format(Now, "yyyyMM"), earlier = Format(Now.AddMonths(-1), "yyyyMM")
        Insert("D004_Subpoena_Main", "SubpoenaNo", month & "0005")
        ' The next number is this month's highest for the prefix plus 1, in four digits, so 0005
        ' becomes 0006. A prefix with no number this month starts at 0001.
        Assert.Equal(month & "0006", 取得新編號("D004_Subpoena_Main", "SubpoenaNo", ""))
        Assert.Equal("PV" & month & "0001", 取得新編號("D004_Subpoena_Main", "SubpoenaNo", "PV"))
        Insert("D004_Subpoena_Main", "SubpoenaNo", "PV" & earlier & "0099")
        ' Last month's PV 0099 is ignored.
        Assert.Equal("PV" & month & "0001", 取得新編號("D004_Subpoena_Main", "SubpoenaNo", "PV"))
        Insert("D004_Subpoena_Main", "SubpoenaNo", "PV" & month & "0007")
        Insert("D004_Subpoena_Main", "SubpoenaNo", "XX" & month & "0050")
        ' PV 0007 gives 0008 although XX already reached 0050, since only numbers with the same
        ' prefix count.
        Assert.Equal("PV" & month & "0008", 取得新編號("D004_Subpoena_Main", "SubpoenaNo", "PV"))
    End Sub

    <Fact>
    Sub MaximumAndDuplicateNumbers()
        ' An empty table gives a maximum of 0.
        Assert.Equal(0, GetNoMax("ENLY_1", "A0"))
        Insert("ENLY_1", "A0", 1002) : Insert("ENLY_1", "A0", 1010)
        Assert.Equal(1010, GetNoMax("ENLY_1", "A0"))
        Insert("CompanyAccount", "CompanyNo", "A01")
        ' Passing the row's own Tsn, read back from the database, excludes that row, so its code
        ' is not a duplicate of itself; with 0 it is.
        Dim tsn = CLng(GetDataReaderID("SELECT Tsn AS ID FROM CompanyAccount"))
        Assert.False(編號是否重複("A01", "CompanyNo", "CompanyAccount", tsn, "Tsn"))
        Assert.True(編號是否重複("A01", "CompanyNo", "CompanyAccount", 0, "Tsn"))
    End Sub
End Class

Public Class PartnerTests
    Public Sub New()
        Fresh("D041_Customer_MAIN", "CustomerInvoice", "D042_Factory_Main")
        Insert("D041_Customer_MAIN", "EL120,EL121", "C1", "甲客戶") : Insert("D041_Customer_MAIN", "EL120,EL121", "C2", "乙客戶")
        ' C3 has an empty name and C4 a NULL one, and neither appears in the customer lists below.
        Insert("D041_Customer_MAIN", "EL120,EL121", "C3", "") : Insert("D041_Customer_MAIN", "EL120,EL121", "C4", Nothing)
        Insert("CustomerInvoice", "CustomerID,InvoiceAttribName,InvoiceName,InvoiceNo,InvoiceAddress", "C1", "總公司", "甲客戶股份有限公司", "12345678", "台北市")
        Insert("CustomerInvoice", "CustomerID,InvoiceAttribName,InvoiceName,InvoiceNo,InvoiceAddress", "C1", "分公司", "甲客戶台中分公司", "87654321", "台中市")
        ' The four suppliers differ in trade, BusinessTerms, 廠商狀況 and Cutting, so each filter
        ' below picks a different set.
        Dim columns = "FacID,EL112,EL110,BusinessTerms,廠商狀況,Cutting,ContactPerson,EL1113,MobilePhone,EL1114,EL1111,EL1110"
        Insert("D042_Factory_Main", columns, "F1", "大同印刷", "印刷", "", "現用廠商", 0, "陳先生", "02-1234", "0912", "02-5678", "台北市", "帳號1")
        Insert("D042_Factory_Main", columns, "F2", "永豐紙行", "紙行", "", "已刪除", 0, "", "", "", "", "", "")
        Insert("D042_Factory_Main", columns, "F3", "長春紙業", "", "用紙", "次常用廠商", 0, "", "", "", "", "", "")
        Insert("D042_Factory_Main", columns, "F4", "華美加工", "其他", "", "現用廠商", -1, "", "", "", "", "", "")
    End Sub

    ''' <summary>
    ''' combo is Object, so Items is cast to IEnumerable and each entry is read as text.
    ''' </summary>
    Private Shared Function Items(ByVal combo As Object) As String()
        Return CType(combo.Items, IEnumerable).Cast(Of Object).Select(Function(i) CStr(i)).ToArray()
    End Function

    <Fact>
    Sub CustomerListsAndInvoices()
        Dim combo As New ComboBox
        LoadCustomNameToCombox(combo)
        ' Both loaders give only the non-empty names, sorted.
        Assert.Equal({"乙客戶", "甲客戶"}, Items(combo))
        LoadCustomNameToCombox_new(combo)
        Assert.Equal({"乙客戶", "甲客戶"}, Items(combo))
        Assert.True(取得客戶指定發票清單(combo, "甲客戶"))
        ' The test does not fix the order of invoice entries, so they are sorted before comparing.
        ' A blank name, or a customer with no invoice rows, gives False.
        Assert.Equal({"分公司", "總公司"}, Items(combo).OrderBy(Function(i) i))
        Assert.False(取得客戶指定發票清單(combo, " "))
        Assert.False(取得客戶指定發票清單(combo, "乙客戶"))
        Dim name = "", number = "", address = ""
        ' The matching invoice row fills name, number and address, and an unknown attribute name
        ' gives False.
        Assert.True(取得指定發票名稱("甲客戶", "分公司", name, number, address))
        Assert.Equal(("甲客戶台中分公司", "87654321", "台中市"), (name, number, address))
        Assert.False(取得指定發票名稱("甲客戶", "門市", name, number, address))
    End Sub

    <Fact>
    Sub SupplierCard()
        ' A second F1 row with the same name adds a contact. The card takes the first row's fields
        ' and puts the second row's contact, extension, phone and mobile on its last line.
        Insert("D042_Factory_Main", "FacID,EL112,ContactPerson,Extension,Telephone,CellPhone", "F1", "大同印刷", "吳小姐", "12", "02-9999", "0933")
        Dim texts = Shown(Sub() Showfactorydata("大同印刷"))
        Assert.Equal({"廠商編號 : F1" & vbCrLf & "廠商: 大同印刷" & vbCrLf & " 聯絡人: 陳先生" & vbCrLf & "電話: 02-1234" & vbCrLf &
                      "行動電話: : 0912" & vbCrLf & "傳真: 02-5678" & vbCrLf & "地址: 台北市" & vbCrLf & "付款帳號:帳號1" & vbCrLf &
                      "吳小姐: 分機:12電話: 02-9999行動電話: 0933"}, texts)
        ' An unknown supplier shows 無此資料.
        Assert.Equal({"無此資料"}, Shown(Sub() Showfactorydata("無名廠")))
    End Sub

    <Fact>
    Sub SuppliersByTrade()
        Dim combo As New ComboBox
        ' 紙張 lists the 紙行 supplier and the one with 用紙 terms, including F2, which is marked 已刪除.
        ' 刀模 lists all four.
        LoadFactoryNameToComboxa(combo, "紙張")
        Assert.Equal({"永豐紙行", "長春紙業"}, Items(combo))
        LoadFactoryNameToComboxa(combo, "刀模")
        Assert.Equal(4, combo.Items.Count)
        Dim application = SPrint05.My.MyProject.Application.Info.AssemblyName
        ' NoShowFactoryList=1 in the application's registry section hides F2, the 已刪除 row. Finally
        ' deletes the section so other tests see the default.
        SaveSetting(application, "WorkSeting", "NoShowFactoryList", "1")
        Try
            LoadFactoryNameToComboxa(combo, "用紙")
            Assert.Equal({"長春紙業"}, Items(combo))
            LoadFactoryNameToComboxa(combo, "all")
            Assert.Equal({"大同印刷", "華美加工", "長春紙業"}, Items(combo))
        Finally
            DeleteSetting(application, "WorkSeting")
        End Try
        ' For 軋盒 the _new loader lists only 華美加工, the row with Cutting -1. It lists none for 貨運
        ' and all four for an empty trade.
        LoadFactoryNameToComboxa_new(combo, "軋盒")
        Assert.Equal({"華美加工"}, Items(combo))
        LoadFactoryNameToComboxa_new(combo, "貨運")
        Assert.Empty(Items(combo))
        LoadFactoryNameToComboxa_new(combo, "")
        Assert.Equal(4, combo.Items.Count)
        Insert("D042_Factory_Main", "FacID,EL112,EL110", "F5", "精美糊盒", "貼糊") : Insert("D042_Factory_Main", "FacID,EL112,EL110", "F6", "快刀軋盒", "軋盒")
        ' For 糊盒 it takes F5, whose trade is 貼糊, and not F6, whose trade is 軋盒.
        LoadFactoryNameToComboxa_new(combo, "糊盒")
        Assert.Equal({"精美糊盒"}, Items(combo))
    End Sub
End Class

Public Class ProductTests
    Public Sub New()
        Fresh("D005_ProductManager", "D006_ProductStock_Details", "D007_MaterialManagement", "D008_MaterialStock_Details", "ENLY_1", "工單明細")
        ' P002 goes in before P001, stock holds P001 twice, and M02 comes before M01, so the lists
        ' below must come out sorted and without duplicates.
        Insert("D005_ProductManager", "ProductNo,ProductName,MaterialCode", "P002", "海報", "")
        Insert("D005_ProductManager", "ProductNo,ProductName,MaterialCode", "P001", "名片", "M01")
        For Each product In {"P002", "P001", "P001"}
            Insert("D006_ProductStock_Details", "ProductNo", product)
        Next
        Insert("D008_MaterialStock_Details", "MaterialNo", "M02") : Insert("D008_MaterialStock_Details", "MaterialNo", "M01")
        Insert("D007_MaterialManagement", "MaterialNo,InitialQuantity", "M01", 12.5D)
        Insert("ENLY_1", "A0,A6,料號", 1001, "P002", "M05")
    End Sub

    <Fact>
    Sub ProductAndMaterialLists()
        Dim combo As New ComboBox
        取得產品代號清單(combo)
        Assert.Equal({"P001", "P002"}, combo.Items.Cast(Of String))
        Get產品庫存品號清單(combo)
        Assert.Equal({"P001", "P002"}, combo.Items.Cast(Of String))
        Get物料代號清單(combo)
        Assert.Equal({"M01", "M02"}, combo.Items.Cast(Of String))
        ' The initial quantity is read from D007, and an unknown material gives 0.
        Assert.Equal(12.5D, 取得物料期初數量("M01"))
        Assert.Equal(0D, 取得物料期初數量("M09"))
    End Sub

    <Fact>
    Sub MaterialNameAndPrintNumber()
        Assert.Equal("M01", 取得料號("P001"))
        ' P002's MaterialCode is empty, and the expected M05 is the 料號 on its ENLY_1 row.
        Assert.Equal("M05", 取得料號("P002"))
        Assert.Equal("", 取得料號("P003"))
        Assert.Equal("海報", 取得產品名稱("P002"))
        Assert.Equal("", 取得產品名稱("P009"))
        ' Only print number 1001 exists in ENLY_1, so an unknown or blank number gives False.
        Assert.True(檢查印編("1001"))
        Assert.False(檢查印編("9999"))
        Assert.False(檢查印編(""))
    End Sub

    <Fact>
    Sub DieNumberAndItsKind()
        Dim kinds = {"新", "舊", "修改", "重開", "不詳"}
        For kind = 0 To 4
            ' 版別 0 to 4 map in order to 新, 舊, 修改, 重開 and 不詳, and each row is found by its process
            ' name and print number.
            Insert("工單明細", "印件編號,類別,加工項目,版號,版別", 1001, "刀模", "軋型" & kind, "K-0" & kind, kind)
        Next
        For kind = 0 To 4
            Dim number = "", type = ""
            Assert.True(取得刀模號("軋型" & kind, "1001", number, type))
            Assert.Equal(("K-0" & kind, kinds(kind)), (number, type))
        Next
        Assert.False(取得刀模號("軋型0", "1002", "", ""))
        ' Another print number, or one written in Chinese numerals, gives False.
        Assert.False(取得刀模號("軋型0", "一○○一", "", ""))
    End Sub
End Class

Public Class StaffTests
    Public Sub New()
        Fresh("D043_Personnel_Main", "工單明細", "D062_MachineManagement")
        Dim columns = "EL17A2,EL17A13,Department,跨部門"
        Insert("D043_Personnel_Main", columns, "王業務", "", "業務部", "")
        Insert("D043_Personnel_Main", columns, "李印務", Nothing, "印務部", "")
        Insert("D043_Personnel_Main", columns, "陳會計", "", "會計", "業務")
        ' 林離職 is the only row with an EL17A13 value, and it is left out of every staff list below.
        Insert("D043_Personnel_Main", columns, "林離職", "2024/01/31", "業務部", "")
        ' Only the undated 印刷 rows are expected in the machine list; the dated 舊機 row and the 刀模
        ' row are left out.
        Insert("工單明細", "類別,FactoryMachine,日期", "印刷", "海德堡", Nothing)
        Insert("工單明細", "類別,FactoryMachine,日期", "印刷", "小森", Nothing)
        Insert("工單明細", "類別,FactoryMachine,日期", "印刷", "舊機", #2024-01-31#)
        Insert("工單明細", "類別,FactoryMachine,日期", "刀模", "刀模機", Nothing)
        Insert("D062_MachineManagement", "PrintPressName,ItemType", "上光機", "上光")
        Insert("D062_MachineManagement", "PrintPressName,ItemType", "軋型機", "軋型")
    End Sub

    <Fact>
    Sub StaffByDepartment()
        Dim combo As New ComboBox
        ' 業務 matches 王業務 in 業務部 and 陳會計 through 跨部門. With no department argument, all three
        ' remaining staff are listed.
        LoadworkNameToCombox(combo, "業務")
        Assert.Equal({"王業務", "陳會計"}, combo.Items.Cast(Of String).OrderBy(Function(n) n))
        LoadworkNameToCombox(combo, "印務部")
        Assert.Equal({"李印務"}, combo.Items.Cast(Of String))
        LoadworkNameToCombox(combo)
        Assert.Equal(3, combo.Items.Count)
    End Sub

    <Fact>
    Sub MachinesFieldsAndCounts()
        Dim combo As New ComboBox
        ModSPrint04.載入機台名稱(combo)
        Assert.Equal({"小森", "海德堡"}, combo.Items.Cast(Of String))
        公用程序.載入機台名稱(combo)
        Assert.Equal({"小森", "海德堡"}, combo.Items.Cast(Of String))
        載入加工機台名稱(combo, "上光")
        Assert.Equal({"上光機"}, combo.Items.Cast(Of String))
        載入單一欄位清單(combo, "D062_MachineManagement", "ItemType")
        Assert.Equal({"上光", "軋型"}, combo.Items.Cast(Of String))
        載入欄位清單(combo, "工單明細", "類別")
        ' The four 工單明細 rows yield each 類別 once, sorted.
        Assert.Equal({"刀模", "印刷"}, combo.Items.Cast(Of String))
        Assert.Equal(4L, 取得資料表總筆數("工單明細"))
        Dim count = -1L
        ' A missing table shows one message and gives 0.
        Assert.Single(Shown(Sub() count = 取得資料表總筆數("NoTable")))
        Assert.Equal(0L, count)
    End Sub
End Class

Public Class InvoiceTests
    <Fact>
    Sub InvoicesBooksAndNumbers()
        Fresh("D014_SalesInvoice_Main", "D030_InvoiceBook")
        Insert("D014_SalesInvoice_Main", "InvoiceNo", "AB12345678")
        Dim pooled = PwsSourceString
        PwsSourceString &= ";Max Pool Size=1;Connect Timeout=2" ' a connection left open holds up the next call
        Try
            Assert.Empty(Shown(Sub()
                                   ' No message may appear while both checks run.
                                   Assert.True(檢查發票是否存在("AB12345678"))
                                   Assert.False(檢查發票是否存在("AB00000000"))
                               End Sub))
        Finally
            PwsSourceString = pooled
        End Try
        For Each book In {("11301", 0), ("11302", 1), ("11303", -1), ("11304", 0)}
            ' Only the InClose 0 books, 11301 and 11304, are listed.
            Insert("D030_InvoiceBook", "InvoiceBookMonth,InClose", book.Item1, book.Item2)
        Next
        Dim combo As New ComboBox
        Assert.True(讀入未開畢發票簿清單(combo))
        Assert.Equal({"11301", "11304"}, combo.Items.Cast(Of String).OrderBy(Function(b) b))
    End Sub

    <Fact>
    Sub InvoiceNumberCheck()
        Dim ok As Boolean
        ' Lower-case letters pass, and each fault shows its own message.
        Assert.Empty(Shown(Sub() ok = 發票編碼檢查("ab12345678")))
        Assert.True(ok)
        Assert.Equal({"發票必須為 10 碼。"}, Shown(Sub() ok = 發票編碼檢查("AB123")))
        Assert.Equal({"發票字軌必須是英文字"}, Shown(Sub() ok = 發票編碼檢查("A112345678")))
        Assert.Equal({"發票流水號3-10碼必須是數字"}, Shown(Sub() ok = 發票編碼檢查("AB1234567X")))
        Assert.False(ok)
        ' This call is made outside Shown, so the empty string must return False without opening a
        ' dialog.
        Assert.False(發票編碼檢查(""))
    End Sub

    <Fact>
    Sub ChangeLogRecordsWhoAndWhere()
        Fresh("D147_ChangeDate")
        UserName = "王小明"
        存異動記錄("報價單", "Q0001", "刪除", "刪除 '舊' 報價")
        ' The row records the user from UserName, this machine's name, and a ChangeDate starting
        ' with today's date. The quotes in the description are kept as given.
        Dim row = GetDataTable("SELECT * FROM D147_ChangeDate", New DataSet, "異動").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"報價單", "Q0001", "刪除", "刪除 '舊' 報價", "王小明", Environment.MachineName},
                     {row("FunctionName"), row("IdNumber"), row("Operating"), row("Description"), row("UserName"), row("Computer")})
        Assert.StartsWith(Format(Now, "yyyy/MM/dd"), CStr(row("ChangeDate")))
    End Sub
End Class
