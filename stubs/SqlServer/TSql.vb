' Stand-in for SQL Server: turns the T-SQL that the program and src/Database send into SQL for MariaDB.
' MariaDB runs with sql_mode=MSSQL (brackets, "names", || as concatenation) and lower_case_table_names=1,
' so only what that mode lacks is changed: TOP, dbo., ISNULL, GETDATE, CONVERT, DATEADD, + between strings, \ in strings,
' @@IDENTITY, and the T-SQL column types, collations and storage clauses of CREATE TABLE.
Public Module TSql

    ' Cuts SQL into tokens: blanks, comments, 'strings' (N'' too), [names], "names", words (with dots and @) and single signs.
    Public Function Tokens(sql As String) As List(Of String)
        Dim list As New List(Of String)
        Dim i = 0
        While i < sql.Length
            Dim c = sql(i)
            Dim j = i + 1
            If Char.IsWhiteSpace(c) Then
                While j < sql.Length AndAlso Char.IsWhiteSpace(sql(j))
                    j += 1
                End While
            ElseIf c = "-"c AndAlso At(sql, j, "-"c) Then
                j = sql.IndexOf(vbLf, i)
                If j < 0 Then j = sql.Length
            ElseIf c = "/"c AndAlso At(sql, j, "*"c) Then
                j = sql.IndexOf("*/", i + 2)
                j = If(j < 0, sql.Length, j + 2)
            ElseIf c = "'"c OrElse c = """"c OrElse c = "["c OrElse (Char.ToUpperInvariant(c) = "N"c AndAlso At(sql, j, "'"c)) Then
                Dim q = If(c = "["c, "]"c, If(c = """"c, """"c, "'"c))
                If q = "'"c AndAlso c <> "'"c Then j += 1
                Do
                    j = sql.IndexOf(q, j)
                    If j < 0 Then j = sql.Length : Exit Do
                    j += 1
                    If Not At(sql, j, q) Then Exit Do
                    j += 1
                Loop
            ElseIf IsWordChar(c) Then
                While j < sql.Length AndAlso (IsWordChar(sql(j)) OrElse sql(j) = "."c)
                    j += 1
                End While
            End If
            list.Add(sql.Substring(i, j - i))
            i = j
        End While
        Return list
    End Function

    ' Splits a batch into statements at ; and, for scripts, at GO lines and at CREATE/ALTER/DROP/INSERT starting a line.
    Public Function Split(sql As String, script As Boolean) As List(Of String)
        Dim result As New List(Of String)
        Dim batches = If(script, Regex.Split(sql, "^[ \t]*GO[ \t]*\r?$", RegexOptions.Multiline Or RegexOptions.IgnoreCase), {sql})
        For Each batch In batches
            Dim t = Tokens(batch)
            Dim cur As New StringBuilder
            Dim depth = 0
            For i = 0 To t.Count - 1
                If t(i) = "(" Then depth += 1
                If t(i) = ")" Then depth -= 1
                Dim lineStart = script AndAlso depth = 0 AndAlso i > 0 AndAlso t(i - 1).Contains(vbLf) AndAlso
                    {"CREATE", "ALTER", "DROP", "INSERT"}.Contains(t(i).ToUpperInvariant())
                If (t(i) = ";" AndAlso depth = 0) OrElse lineStart Then
                    AddStatement(result, cur.ToString())
                    cur.Clear()
                    If t(i) = ";" Then Continue For
                End If
                cur.Append(t(i))
            Next
            AddStatement(result, cur.ToString())
        Next
        Return result
    End Function

    Private Sub AddStatement(list As List(Of String), sql As String)
        If Tokens(sql).Any(Function(x) Not IsBlank(x)) Then list.Add(sql.Trim())
    End Sub

    ' The option of a "SET option ..." statement (NOCOUNT, ANSI_NULLS, IDENTITY_INSERT, ...), which MariaDB does not
    ' run; Nothing for other statements, including SET @variable.
    Public Function SetOption(sql As String) As String
        Dim w = Tokens(sql).Where(Function(x) Not IsBlank(x)).Take(3).Select(Function(x) x.ToUpperInvariant()).ToArray()
        If w.Length >= 2 AndAlso w(0) = "SET" AndAlso Not w(1).StartsWith("@") Then Return String.Join(" ", w.Skip(1))
        Return Nothing
    End Function

    ' isText tells whether a column name or an @parameter holds text, for + between strings.
    Public Function Translate(sql As String, isText As Func(Of String, Boolean)) As String
        Dim t = Tokens(sql)
        For i = 0 To t.Count - 1
            Dim u = t(i).ToUpperInvariant()
            If u.StartsWith("--") OrElse u.StartsWith("/*") Then
                t(i) = " "
            ElseIf u.StartsWith("'") OrElse u.StartsWith("N'") Then
                t(i) = t(i).Replace("\", "\\")   ' T-SQL has no backslash escapes; MariaDB has
            ElseIf u.StartsWith("DBO.") Then
                t(i) = t(i).Substring(4)
            ElseIf u = "[DBO]" AndAlso NextIs(t, i, ".") Then
                t(NextIdx(t, i)) = ""
                t(i) = ""
            ElseIf u = "ISNULL" OrElse u = "GETDATE" OrElse u = "GETUTCDATE" OrElse u = "NEWID" OrElse u = "SCOPE_IDENTITY" Then
                If NextIs(t, i, "(") Then t(i) = {"IFNULL", "NOW", "UTC_TIMESTAMP", "UUID", "LAST_INSERT_ID"}(
                    Array.IndexOf({"ISNULL", "GETDATE", "GETUTCDATE", "NEWID", "SCOPE_IDENTITY"}, u))
            ElseIf u = "@@IDENTITY" Then
                t(i) = "LAST_INSERT_ID()"
            ElseIf u = "+" Then
                If IsTextToken(t(PrevIdx(t, i)), isText) OrElse IsTextToken(Tok(t, NextIdx(t, i)), isText) Then t(i) = "||"
            ElseIf u = "TOP" Then
                Top(t, i)
            ElseIf u = "CLUSTERED" OrElse u = "NONCLUSTERED" OrElse u = "ROWGUIDCOL" Then
                t(i) = ""
            ElseIf (u = "ON" AndAlso {"[PRIMARY]", "PRIMARY", """PRIMARY"""}.Contains(Tok(t, NextIdx(t, i)).ToUpperInvariant())) OrElse
                u = "TEXTIMAGE_ON" OrElse u = "COLLATE" Then
                t(NextIdx(t, i)) = ""
                t(i) = ""
            ElseIf u = "WITH" AndAlso NextIs(t, i, "(") Then
                Blank(t, i, Close(t, NextIdx(t, i)))
            ElseIf u = "WITH" AndAlso {"CHECK", "NOCHECK"}.Contains(Tok(t, NextIdx(t, i)).ToUpperInvariant()) Then
                Blank(t, i, NextIdx(t, i))
            End If
        Next
        ' Functions whose arguments move: innermost first, so an outer call sees the inner one already rewritten.
        For i = t.Count - 1 To 0 Step -1
            Dim u = t(i).ToUpperInvariant()
            If (u = "CONVERT" OrElse u = "DATEADD") AndAlso NextIs(t, i, "(") Then
                Dim o = NextIdx(t, i)
                Dim c = Close(t, o)
                Dim a = Args(t, o, c)
                If u = "CONVERT" AndAlso a.Count >= 2 Then
                    ' A third CONVERT argument, the style, is dropped here, so values are not
                    ' formatted by style as SQL Server formats them.
                    t(i) = "CAST(" & a(1) & " AS " & CastType(a(0).Trim()) & ")"
                    Blank(t, o, c)
                ElseIf u = "DATEADD" AndAlso a.Count = 3 Then
                    t(i) = "DATE_ADD(" & a(2) & ", INTERVAL (" & a(1) & ") " & DatePart(a(0).Trim()) & ")"
                    Blank(t, o, c)
                End If
            End If
        Next
        Dim head = String.Join(" ", t.Where(Function(x) Not IsBlank(x)).Take(2)).ToUpperInvariant()
        If head = "CREATE TABLE" OrElse head = "ALTER TABLE" Then TableTypes(t, head = "CREATE TABLE")
        Return String.Concat(t)
    End Function

    ' TOP (n) / TOP n becomes LIMIT n at the end of its SELECT; TOP 100 PERCENT (views) is dropped.
    Private Sub Top(t As List(Of String), i As Integer)
        Dim n = NextIdx(t, i)
        Dim e = If(t(n) = "(", Close(t, n), n)
        Dim count = If(t(n) = "(", String.Concat(t.GetRange(n + 1, e - n - 1)), t(n))
        Blank(t, i, e)
        Dim p = NextIdx(t, e)
        ' A TOP n PERCENT is dropped whatever n is, so every row comes back, whereas SQL Server
        ' returns only that percentage of the rows.
        If Tok(t, p).ToUpperInvariant() = "PERCENT" Then
            t(p) = ""
            Return
        End If
        Dim depth = 0
        Dim k = e + 1
        While k < t.Count AndAlso Not (t(k) = ")" AndAlso depth = 0)
            If t(k) = "(" Then depth += 1
            If t(k) = ")" Then depth -= 1
            k += 1
        End While
        Dim last = PrevIdx(t, k)
        t(last) &= " LIMIT " & count
    End Sub

    ' The column types and options of CREATE TABLE / ALTER TABLE ... ADD in MariaDB's words; an IDENTITY column
    ' becomes AUTO_INCREMENT and gets the key that MariaDB asks for.
    Private Sub TableTypes(t As List(Of String), create As Boolean)
        Dim depth = 0
        Dim expectName = False
        Dim expectType = False
        Dim column = ""
        Dim keys As New List(Of String)
        For i = 0 To t.Count - 1
            If IsBlank(t(i)) Then Continue For
            Dim u = t(i).ToUpperInvariant()
            If t(i) = "(" Then
                depth += 1
                If depth = 1 AndAlso create Then expectName = True : Continue For
            ElseIf t(i) = ")" Then
                depth -= 1
                If depth = 0 AndAlso create Then t(i) = String.Concat(keys.Select(Function(k) ", KEY (" & k & ")")) & ")"
            ElseIf (t(i) = "," AndAlso depth = 1 AndAlso create) OrElse (u = "ADD" AndAlso depth = 0) Then
                expectName = True
                Continue For
            End If
            If expectName Then
                expectName = False
                If {"CONSTRAINT", "PRIMARY", "UNIQUE", "FOREIGN", "CHECK", "INDEX", "KEY"}.Contains(u) Then Continue For
                column = t(i)
                expectType = True
            ElseIf expectType Then
                expectType = False
                Dim size = ""
                If NextIs(t, i, "(") Then
                    Dim o = NextIdx(t, i)
                    Dim c = Close(t, o)
                    size = String.Concat(t.GetRange(o + 1, c - o - 1)).Trim()
                    Blank(t, o, c)
                End If
                t(i) = ColumnType(u.Trim("["c, "]"c), size)
            ElseIf u = "IDENTITY" Then
                If NextIs(t, i, "(") Then Blank(t, NextIdx(t, i), Close(t, NextIdx(t, i)))
                t(i) = "AUTO_INCREMENT"
                keys.Add(column)
            ElseIf u = "CONSTRAINT" AndAlso Tok(t, NextIdx(t, NextIdx(t, i))).ToUpperInvariant() = "DEFAULT" Then
                t(NextIdx(t, i)) = ""
                t(i) = ""
            End If
        Next
    End Sub

    Private Function ColumnType(name As String, size As String) As String
        Dim isMax = size.ToUpperInvariant() = "MAX"
        Select Case name
            Case "MONEY" : Return "DECIMAL(19,4)"
            Case "SMALLMONEY" : Return "DECIMAL(10,4)"
            Case "BIT" : Return "TINYINT(1)"
            Case "TINYINT" : Return "TINYINT UNSIGNED"
            Case "NTEXT", "TEXT", "XML" : Return "LONGTEXT"
            Case "IMAGE" : Return "LONGBLOB"
            Case "UNIQUEIDENTIFIER" : Return "CHAR(36)"
            Case "DATETIME" : Return "DATETIME(3)"
            Case "SMALLDATETIME" : Return "DATETIME"
            Case "DATETIME2" : Return "DATETIME(6)"
            Case "FLOAT" : Return "DOUBLE"
            Case "REAL" : Return "FLOAT"
            ' Above 255 the declared length is lost, so longer strings are stored where SQL Server
            ' would refuse them as truncated.
            Case "NVARCHAR", "VARCHAR" : Return If(isMax OrElse Val(size) > 255, "LONGTEXT", "VARCHAR(" & size & ")")
            Case "NCHAR", "CHAR" : Return "CHAR(" & If(size = "", "1", size) & ")"
            Case "VARBINARY", "BINARY" : Return If(isMax, "LONGBLOB", name & "(" & size & ")")
        End Select
        Return name & If(size = "", "", "(" & size & ")")
    End Function

    Private Function CastType(sqlType As String) As String
        Dim m = Regex.Match(sqlType.Replace("[", "").Replace("]", ""), "^(\w+)\s*(?:\((.*)\))?$")
        Dim size = m.Groups(2).Value.Trim()
        Select Case m.Groups(1).Value.ToUpperInvariant()
            Case "DATETIME", "SMALLDATETIME", "DATETIME2" : Return "DATETIME"
            Case "NVARCHAR", "VARCHAR", "NCHAR", "CHAR" : Return "CHAR" & If(size = "" OrElse size.ToUpperInvariant() = "MAX", "", "(" & size & ")")
            Case "INT", "BIGINT", "SMALLINT", "TINYINT" : Return "SIGNED"
            ' CONVERT to BIT keeps the number as it is here, while SQL Server turns every nonzero
            ' value into 1.
            Case "BIT" : Return "UNSIGNED"
            Case "MONEY" : Return "DECIMAL(19,4)"
            Case "FLOAT" : Return "DOUBLE"
        End Select
        Return sqlType
    End Function

    Private Function DatePart(part As String) As String
        Select Case part.Trim("["c, "]"c, "'"c).ToUpperInvariant()
            Case "YEAR", "YY", "YYYY" : Return "YEAR"
            Case "QUARTER", "QQ", "Q" : Return "QUARTER"
            Case "MONTH", "MM", "M" : Return "MONTH"
            Case "WEEK", "WK", "WW" : Return "WEEK"
            Case "HOUR", "HH" : Return "HOUR"
            Case "MINUTE", "MI", "N" : Return "MINUTE"
            Case "SECOND", "SS", "S" : Return "SECOND"
        End Select
        ' Any other date part, millisecond included, falls to DAY here, while SQL Server adds
        ' milliseconds for MS and rejects parts it does not know.
        Return "DAY"
    End Function

    Private Function IsTextToken(tok As String, isText As Func(Of String, Boolean)) As Boolean
        If tok.StartsWith("'") OrElse (tok.Length > 1 AndAlso Char.ToUpperInvariant(tok(0)) = "N"c AndAlso tok(1) = "'"c) Then Return True
        Dim name = tok.Substring(tok.LastIndexOf("."c) + 1).Trim("["c, "]"c, """"c)
        Return name <> "" AndAlso (Char.IsLetter(name(0)) OrElse name(0) = "@"c OrElse name(0) = "_"c) AndAlso isText(name)
    End Function

    ' The arguments between ( at o and ) at c, split at the commas of that level.
    Private Function Args(t As List(Of String), o As Integer, c As Integer) As List(Of String)
        Dim result As New List(Of String)
        Dim cur As New StringBuilder
        Dim depth = 0
        For k = o + 1 To c - 1
            If t(k) = "(" Then depth += 1
            If t(k) = ")" Then depth -= 1
            If t(k) = "," AndAlso depth = 0 Then
                result.Add(cur.ToString())
                cur.Clear()
            Else
                cur.Append(t(k))
            End If
        Next
        result.Add(cur.ToString())
        Return result
    End Function

    Private Function Close(t As List(Of String), o As Integer) As Integer
        Dim depth = 0
        For k = o To t.Count - 1
            If t(k) = "(" Then depth += 1
            If t(k) = ")" Then depth -= 1
            If depth = 0 Then Return k
        Next
        Return t.Count - 1
    End Function

    Private Sub Blank(t As List(Of String), first As Integer, last As Integer)
        For k = first To last
            t(k) = ""
        Next
    End Sub

    Private Function NextIdx(t As List(Of String), i As Integer) As Integer
        Dim k = i + 1
        While k < t.Count AndAlso IsBlank(t(k))
            k += 1
        End While
        Return k
    End Function

    Private Function PrevIdx(t As List(Of String), i As Integer) As Integer
        Dim k = i - 1
        While k > 0 AndAlso IsBlank(t(k))
            k -= 1
        End While
        Return Math.Max(k, 0)
    End Function

    Private Function NextIs(t As List(Of String), i As Integer, s As String) As Boolean
        Return Tok(t, NextIdx(t, i)) = s
    End Function

    Private Function Tok(t As List(Of String), i As Integer) As String
        Return If(i < t.Count, t(i), "")
    End Function

    Private Function IsBlank(s As String) As Boolean
        Return s.Trim() = "" OrElse s.StartsWith("--") OrElse s.StartsWith("/*")
    End Function

    Private Function IsWordChar(c As Char) As Boolean
        Return Char.IsLetterOrDigit(c) OrElse c = "_"c OrElse c = "@"c OrElse c = "#"c OrElse c = "$"c
    End Function

    Private Function At(s As String, i As Integer, c As Char) As Boolean
        Return i < s.Length AndAlso s(i) = c
    End Function

End Module
