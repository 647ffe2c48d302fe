' Stand-in for Microsoft SQL Server for the TELROVAN control's tests and demo: the T-SQL the control sends, mapped to SQLite.
Imports System.Text
Imports System.Text.RegularExpressions

''' <summary>
''' Maps the few T-SQL forms the TELROVAN control uses that SQLite does not take:
''' select top N, insert without INTO, delete without FROM, the dbo. prefix, N'...' literals.
''' Session options (statements starting with SET) are dropped. String literals are never changed.
''' </summary>
Friend Module TsqlMapper

    ' Literals are swapped for \u0001index\u0002 while the patterns run, so they are never touched.
    Private ReadOnly LiteralPattern As New Regex("'(?:[^']|'')*'?|""[^""]*""?")
    Private ReadOnly PlaceholderPattern As New Regex(ChrW(1) & "(\d+)" & ChrW(2))
    Private ReadOnly NPrefix As New Regex("(?<![\w@#$])[Nn](?=" & ChrW(1) & ")")
    Private ReadOnly DboPrefix As New Regex("(?i)(?:\[dbo\]|(?<![\w@#$.])dbo)\s*\.\s*")
    Private ReadOnly InsertNoInto As New Regex("(?i)^(\s*insert\s+)(?!into\b)")
    Private ReadOnly DeleteNoFrom As New Regex("(?i)^(\s*delete\s+)(?!from\b)")
    Private ReadOnly SelectTop As New Regex("(?i)\bselect(\s+distinct)?\s+top\s*(?:\(\s*(\d+)\s*\)|(\d+))\s*")
    Private ReadOnly SetOption As New Regex("(?i)^\s*set\s")

    ''' <summary>Returns the SQLite text for a T-SQL batch ("" when nothing is left to run).</summary>
    Public Function ToSqlite(tsql As String) As String
        Dim literals As New List(Of String)
        Dim code As String = LiteralPattern.Replace(tsql,
            Function(m As Match)
                literals.Add(m.Value)
                Return ChrW(1) & (literals.Count - 1).ToString() & ChrW(2)
            End Function)
        code = NPrefix.Replace(code, "")
        code = DboPrefix.Replace(code, "")

        Dim result As New StringBuilder()
        For Each statement As String In code.Split(";"c)
            If statement.Trim().Length = 0 OrElse SetOption.IsMatch(statement) Then Continue For
            Dim s As String = InsertNoInto.Replace(statement, "$1into ")
            s = DeleteNoFrom.Replace(s, "$1from ")
            Dim top As Match = SelectTop.Match(s)
            If top.Success Then
                Dim n As String = If(top.Groups(2).Success, top.Groups(2).Value, top.Groups(3).Value)
                s = s.Substring(0, top.Index) & "select" & top.Groups(1).Value & " " & s.Substring(top.Index + top.Length)
                s = s.TrimEnd() & " LIMIT " & n
            End If
            If result.Length > 0 Then result.Append(";")
            result.Append(s)
        Next

        Return PlaceholderPattern.Replace(result.ToString(),
            Function(m As Match) literals(Integer.Parse(m.Groups(1).Value)))
    End Function

End Module
