' Part of the SQL Server stand-in: reads T-SQL as SQL Server would and writes it in PostgreSQL's
' dialect (TOP n, ISNULL, EXEC, [bracketed] names, the dbo. prefix).
Imports System.Text.RegularExpressions

Public Module SqlTranslator

    ''' <summary>Splits a batch into statements at the semicolons outside quotes and brackets.</summary>
    Public Function SplitStatements(batch As String) As List(Of String)
        ' SqlClient appends SET FMTONLY / NO_BROWSETABLE to the statement without a semicolon.
        batch = Regex.Replace(batch, "\bset\s+(fmtonly|no_browsetable)\s+(on|off)\b", ";$0;", RegexOptions.IgnoreCase)
        Dim result As New List(Of String)
        Dim current As New StringBuilder
        Dim quote As Char = ChrW(0)
        For Each c As Char In batch
            If quote <> ChrW(0) Then
                If c = quote Then quote = ChrW(0)
            ElseIf c = "'"c OrElse c = """"c Then
                quote = c
            ElseIf c = "["c Then
                quote = "]"c
            ElseIf c = ";"c Then
                If current.ToString.Trim <> "" Then result.Add(current.ToString.Trim)
                current.Clear()
                Continue For
            End If
            current.Append(c)
        Next
        If current.ToString.Trim <> "" Then result.Add(current.ToString.Trim)
        Return result
    End Function

    ''' <summary>Applies replace to the parts of sql outside string literals.</summary>
    Private Function OutsideStrings(sql As String, replace As Func(Of String, String)) As String
        Dim parts As String() = sql.Split("'"c)
        For i As Integer = 0 To parts.Length - 1 Step 2
            parts(i) = replace(parts(i))
        Next
        Return String.Join("'", parts)
    End Function

    Public Function Translate(statement As String) As String
        Dim sql As String = OutsideStrings(statement, Function(part)
                                                          part = Regex.Replace(part, "\[([^\]]*)\]", "$1")
                                                          part = Regex.Replace(part, "\bdbo\.", "", RegexOptions.IgnoreCase)
                                                          Return Regex.Replace(part, "\bisnull\s*\(", "coalesce(", RegexOptions.IgnoreCase)
                                                      End Function)
        Dim exec As Match = Regex.Match(sql, "^\s*exec(ute)?\s+([\w.]+)\s*(.*)$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
        If exec.Success Then
            Return "select * from " & exec.Groups(2).Value & "(" & exec.Groups(3).Value.Trim & ")"
        End If
        Dim top As Match = Regex.Match(sql, "^(\s*select\s+(distinct\s+)?)top\s*\(?\s*(\d+)\s*\)?\s+", RegexOptions.IgnoreCase)
        If top.Success Then
            sql = top.Groups(1).Value & sql.Substring(top.Length) & " limit " & top.Groups(3).Value
        End If
        Return sql
    End Function

End Module
