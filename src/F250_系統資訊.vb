''' <summary>
''' A dialog whose read-only, scrolling text box fills the window above a 確定 button that closes it
''' with DialogResult.OK and answers Enter; 外部傳入 replaces the text shown.
''' </summary>
Class F250_系統資訊
    Inherits Form
    ' 系統資訊視窗：MsgBoxA 以預設執行個體顯示外部傳入的訊息。
    Private ReadOnly 訊息 As New TextBox With {.Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Vertical, .Dock = DockStyle.Fill}
    Private ReadOnly 確定 As New Button With {.Text = "確定", .DialogResult = DialogResult.OK, .Dock = DockStyle.Bottom}

    Sub New()
        Text = "系統資訊"
        Controls.Add(訊息)
        Controls.Add(確定)
        AcceptButton = 確定
    End Sub

    Public Sub 外部傳入(ByVal Message As String)
        訊息.Text = Message
    End Sub
End Class
