' Part of the SQL Server stand-in: the T-SQL that SPrint05's SQL and src/Schema.sql use, put into
' SQLite's dialect. Quoted literals are left as they are; only the text between them is rewritten.
Module Translator
    Private Const Options As RegexOptions = RegexOptions.IgnoreCase

    Function ToSqlite(ByVal sql As String) As String
        Dim parts = Regex.Split(sql, "('(?:[^']|'')*')")
        Dim creates = parts.Where(Function(p, i) i Mod 2 = 0).Any(Function(p) Regex.IsMatch(p, "\bCREATE\s+TABLE\b", Options))
        Dim limit As String = Nothing
        For i = 0 To parts.Length - 1 Step 2
            Dim part = Regex.Replace(parts(i), "\bWITH\s*\(\s*NOLOCK\s*\)", "", Options)
            part = Regex.Replace(part, "\bTOP\s+(\d+)\b", Function(m)
                                                             limit = m.Groups(1).Value
                                                             Return ""
                                                         End Function, Options)
            If creates Then
                part = Regex.Replace(part, "\bINT\s+IDENTITY\s*\(\s*\d+\s*,\s*\d+\s*\)", "INTEGER PRIMARY KEY AUTOINCREMENT", Options)
                ' Text columns compare without regard to case, as under SQL Server's default collation.
                part = Regex.Replace(part, "\b(N?VARCHAR|N?CHAR)\s*\(\s*(\d+|MAX)\s*\)", "$1 COLLATE NOCASE", Options)
            End If
            ' N'…' is a Unicode literal in T-SQL; SQLite's literals are all Unicode.
            If i + 1 < parts.Length Then part = Regex.Replace(part, "(?<!\w)N$", "", Options)
            parts(i) = part
        Next
        Dim result = String.Concat(parts)
        If limit IsNot Nothing Then result = result.TrimEnd().TrimEnd(";"c) & " LIMIT " & limit
        Return result
    End Function
End Module
