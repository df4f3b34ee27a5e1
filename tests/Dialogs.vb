' Closes every modal dialog that a call opens, at once, and gives back the text each one showed:
' a System.Windows.Forms.Timer made on the test's thread ticks inside the dialog's modal loop.
Module Dialogs
    Function Shown(ByVal action As Action) As List(Of String)
        Dim texts As New List(Of String)
        Using closer As New Timer With {.Interval = 20}
            AddHandler closer.Tick,
                Sub()
                    For Each dialog In Application.OpenForms.Cast(Of Form).Where(Function(f) f.Modal).ToList()
                        texts.Add(TextOf(dialog))
                        dialog.Close()
                    Next
                End Sub
            closer.Start()
            action()
        End Using
        Return texts
    End Function

    ' A message box keeps its text in a field of its own; F250_系統資訊 shows it in a TextBox.
    Private Function TextOf(ByVal dialog As Form) As String
        Dim field = dialog.GetType.GetField("msgbox_text", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        If field IsNot Nothing Then Return CStr(field.GetValue(dialog))
        Return String.Join(vbLf, dialog.Controls.OfType(Of TextBox).Select(Function(t) t.Text))
    End Function
End Module
