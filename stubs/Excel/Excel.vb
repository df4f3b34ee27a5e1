' Stand-in for Microsoft Excel's interop assembly: Excel can't run here. It holds only what
' SaveAsExcel calls, and SaveAs writes the cells as tab-separated text, a line a row.

Public Enum XlWindowState
    xlMaximized = -4137
End Enum

Public Enum XlLineStyle
    xlContinuous = 1
End Enum

Public Class Application
    Public Property Interactive As Boolean
    Public Property Visible As Boolean
    Public Property WindowState As XlWindowState
    Public ReadOnly Property Workbooks As New Workbooks

    ''' <summary>
    ''' Does nothing in this stub, unlike Excel, where Quit closes the application.
    ''' </summary>
    Public Sub Quit()
    End Sub
End Class

Public Class ApplicationClass
    Inherits Application
End Class

Public Class Workbooks
    Public Function Add() As Workbook
        Return New Workbook
    End Function
End Class

Public Class Workbook
    Public ReadOnly Property Worksheets As New Sheets

    Public Sub Close()
    End Sub
End Class

Public Class Sheets
    Public Function Add() As Worksheet
        Return New Worksheet
    End Function
End Class

Public Class Worksheet
    Private ReadOnly Store As New Dictionary(Of (Integer, Integer), Range)

    Public ReadOnly Property Cells(ByVal row As Integer, ByVal column As Integer) As Range
        Get
            If Not Store.ContainsKey((row, column)) Then Store((row, column)) = New Range
            Return Store((row, column))
        End Get
    End Property

    Public Sub SaveAs(ByVal Filename As String)
        Dim rows = If(Store.Count = 0, 0, Store.Keys.Max(Function(k) k.Item1))
        Dim columns = If(Store.Count = 0, 0, Store.Keys.Max(Function(k) k.Item2))
        Dim lines As New List(Of String)
        For r = 1 To rows
            Dim values As New List(Of String)
            For c = 1 To columns
                values.Add(If(Store.ContainsKey((r, c)), Convert.ToString(Store((r, c)).Value), ""))
            Next
            lines.Add(String.Join(vbTab, values))
        Next
        System.IO.File.WriteAllLines(Filename, lines)
    End Sub
End Class

Public Class Range
    Public Property Value As Object
    Public ReadOnly Property Interior As New Interior
    Public ReadOnly Property Font As New Font

    ''' <summary>
    ''' Draws nothing in this stub, unlike Excel, which puts a border of that style around the
    ''' range.
    ''' </summary>
    Public Sub BorderAround(ByVal LineStyle As XlLineStyle)
    End Sub
End Class

Public Class Interior
    Public Property ColorIndex As Integer
End Class

Public Class Font
    Public Property Bold As Boolean
End Class
