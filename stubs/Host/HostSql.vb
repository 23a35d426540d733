' Stand-in for the host's SQL Server: adapts the SQL Server forms that the project's SQL uses and
' SQLite lacks (TOP n, ISNULL, GETDATE(), CAST(x AS DECIMAL(p, s)), LEFT/RIGHT/LEN/YEAR/MONTH/DAY, DELETE without FROM,
' UPDATE ... FROM ... JOIN, IF [NOT] EXISTS (...) ... ELSE ..., batches of statements), and names
' what SQLite cannot run (stored procedures, DECLARE and @variables, FOR XML, other databases).
Imports System.Text
Imports System.Text.RegularExpressions

Public NotInheritable Class HostSql
    Private Const OPZ As RegexOptions = RegexOptions.IgnoreCase Or RegexOptions.Singleline

    Private Sub New()
    End Sub

    ''' <summary>A copy of s of the same length where the text inside quotes and brackets is
    ''' replaced by "_", with the parenthesis depth of each character.</summary>
    Private Shared Function Maschera(ByVal s As String, ByRef nDepth As Integer()) As String
        Dim sb As New StringBuilder(s)
        ReDim nDepth(s.Length)
        Dim d As Integer = 0
        Dim cChiude As Char = Nothing
        For i As Integer = 0 To s.Length - 1
            Dim c As Char = s(i)
            If cChiude <> Nothing Then
                If c = cChiude Then
                    cChiude = Nothing
                Else
                    sb(i) = "_"c
                End If
            ElseIf c = "'"c OrElse c = """"c Then
                cChiude = c
            ElseIf c = "["c Then
                cChiude = "]"c
            ElseIf c = "("c Then
                d += 1
            ElseIf c = ")"c Then
                d -= 1
                nDepth(i) = d
                Continue For
            End If
            nDepth(i) = d
        Next
        nDepth(s.Length) = d
        Return sb.ToString()
    End Function

    ''' <summary>Position of the first match of strPattern in s at or after nStart, outside quotes
    ''' and at the parenthesis depth of nStart; -1 when none.</summary>
    Private Shared Function Trova(ByVal s As String, ByVal strPattern As String, ByVal nStart As Integer, Optional ByRef nLen As Integer = 0) As Integer
        Dim nDepth As Integer() = Nothing
        Dim m As String = Maschera(s, nDepth)
        Dim d0 As Integer = nDepth(Math.Min(nStart, s.Length))
        ' a part that opens with a parenthesis (a subquery) is searched outside it
        If nStart < s.Length AndAlso m(nStart) = "("c Then d0 -= 1
        For Each mt As Match In Regex.Matches(m, strPattern, OPZ)
            If mt.Index >= nStart AndAlso nDepth(mt.Index) = d0 Then
                nLen = mt.Length
                Return mt.Index
            End If
        Next
        Return -1
    End Function

    ''' <summary>The parts of s split at each depth-0 occurrence of strPattern (the separators left out).</summary>
    Private Shared Function Dividi(ByVal s As String, ByVal strPattern As String) As List(Of String)
        Dim l As New List(Of String)
        Dim nDepth As Integer() = Nothing
        Dim m As String = Maschera(s, nDepth)
        Dim nDa As Integer = 0
        For Each mt As Match In Regex.Matches(m, strPattern, OPZ)
            If nDepth(mt.Index) = 0 Then
                l.Add(s.Substring(nDa, mt.Index - nDa))
                nDa = mt.Index + mt.Length
            End If
        Next
        l.Add(s.Substring(nDa))
        Return l
    End Function

    ''' <summary>Index of the parenthesis closing the one at nOpen.</summary>
    Private Shared Function Chiusa(ByVal s As String, ByVal nOpen As Integer) As Integer
        Dim nDepth As Integer() = Nothing
        Maschera(s, nDepth)
        For i As Integer = nOpen + 1 To s.Length - 1
            If s(i) = ")"c AndAlso nDepth(i) = nDepth(nOpen) - 1 Then Return i
        Next
        Return s.Length - 1
    End Function

    ''' <summary>The statements of a batch, split at each ";" outside quotes and parentheses.</summary>
    Public Shared Function Istruzioni(ByVal strSQL As String) As List(Of String)
        Dim l As New List(Of String)
        For Each s As String In Dividi(strSQL, ";")
            If s.Trim() <> "" Then l.Add(s.Trim())
        Next
        Return l
    End Function

    ''' <summary>What SQLite cannot run in strSQL (a stored procedure, DECLARE, a @variable,
    ''' FOR XML, another database's objects), or Nothing.</summary>
    Public Shared Function NonEseguibile(ByVal strSQL As String) As String
        Dim nDepth As Integer() = Nothing
        Dim m As String = Maschera(strSQL, nDepth)
        Dim v As String(,) = {{"^\s*(EXEC(UTE)?|sp\w+)\b", "stored procedure"}, {"\bDECLARE\b", "DECLARE"},
                              {"@\w+", "variabili T-SQL (@)"}, {"\bFOR\s+XML\b", "FOR XML"},
                              {"\bOBJECT_ID\s*\(|\bsys\.\w+", "oggetti di sistema di SQL Server"},
                              {"\.\s*\[?dbo\]?\s*\.", "tabelle di un altro database"}}
        For i As Integer = 0 To v.GetLength(0) - 1
            If Regex.IsMatch(m, v(i, 0), OPZ) Then Return v(i, 1)
        Next
        Return Nothing
    End Function

    ''' <summary>Splits "IF [NOT] EXISTS (q) a [ELSE b] c": returns False when strSQL is no such IF.
    ''' As on SQL Server, a branch is one statement: the statements after it (c, with no ";"
    ''' between) go to strDopo and run whatever the condition.</summary>
    Public Shared Function DividiIf(ByVal strSQL As String, ByRef strEsiste As String, ByRef bNot As Boolean,
                                    ByRef strAllora As String, ByRef strAltrimenti As String,
                                    Optional ByRef strDopo As String = Nothing) As Boolean
        Dim mt As Match = Regex.Match(strSQL, "^\s*IF\s+(NOT\s+)?EXISTS\s*\(", OPZ)
        If Not mt.Success Then Return False
        bNot = mt.Groups(1).Success
        Dim nOpen As Integer = mt.Index + mt.Length - 1
        Dim nClose As Integer = Chiusa(strSQL, nOpen)
        strEsiste = strSQL.Substring(nOpen + 1, nClose - nOpen - 1)
        Dim strResto As String = strSQL.Substring(nClose + 1)
        Dim nLen As Integer
        Dim nElse As Integer = Trova(strResto, "\bELSE\b", 0, nLen)
        If nElse >= 0 Then
            strAllora = strResto.Substring(0, nElse).Trim()
            strAltrimenti = strResto.Substring(nElse + nLen).Trim()
        Else
            strAllora = strResto.Trim()
            strAltrimenti = ""
        End If
        strDopo = ""
        Dim strRamo As String = If(nElse >= 0, strAltrimenti, strAllora)
        Dim nDopo As Integer = Trova(strRamo, "\b(INSERT|UPDATE|DELETE)\b", 1, nLen)
        If nDopo > 0 Then
            strDopo = strRamo.Substring(nDopo).Trim()
            If nElse >= 0 Then strAltrimenti = strRamo.Substring(0, nDopo).Trim() Else strAllora = strRamo.Substring(0, nDopo).Trim()
        End If
        Return True
    End Function

    ''' <summary>One statement in SQLite's dialect.</summary>
    Public Shared Function Adatta(ByVal strSQL As String) As String
        Dim s As String = strSQL
        s = AdattaTop(s)
        s = Rinomina(s, "\bISNULL\s*\(", "IFNULL(")
        s = Rinomina(s, "\bGETDATE\s*\(\s*\)", "datetime('now', 'localtime')")
        ' CAST(x AS DECIMAL(p, s)) gives SQLite's integer for a whole x (a column of Int64): a real keeps decimals
        s = Rinomina(s, "\bAS\s+DECIMAL\s*(\(\s*\d+\s*(,\s*\d+\s*)?\))?(?=\s*\))", "AS REAL")
        s = AdattaFunzione(s, "LEFT", "substr({0}, 1, {1})")
        s = AdattaFunzione(s, "RIGHT", "substr({0}, -({1}))")
        s = AdattaFunzione(s, "LEN", "length(rtrim({0}))")
        s = AdattaFunzione(s, "YEAR", "CAST(strftime('%Y', {0}) AS INTEGER)")
        s = AdattaFunzione(s, "MONTH", "CAST(strftime('%m', {0}) AS INTEGER)")
        s = AdattaFunzione(s, "DAY", "CAST(strftime('%d', {0}) AS INTEGER)")
        s = AdattaDelete(s)
        s = AdattaUpdateFrom(s)
        s = SeparaNumeri(s)
        Return s
    End Function

    ''' <summary>A number written against the word after it, which SQL Server reads as two tokens
    ''' (+ 23.13WHERE ...), gets a space: + 23.13 WHERE.</summary>
    Private Shared Function SeparaNumeri(ByVal s As String) As String
        Dim nDepth As Integer() = Nothing
        Dim m As String = Maschera(s, nDepth)
        Dim l As MatchCollection = Regex.Matches(m, "(?<![\w.])\d+(\.\d+)?(?=[A-Za-z])(?![eE][+-]?\d)")
        For i As Integer = l.Count - 1 To 0 Step -1
            s = s.Insert(l(i).Index + l(i).Length, " ")
        Next
        Return s
    End Function

    ''' <summary>Replaces each match of strPattern outside quotes by strNuovo.</summary>
    Private Shared Function Rinomina(ByVal s As String, ByVal strPattern As String, ByVal strNuovo As String) As String
        Dim nDepth As Integer() = Nothing
        Dim m As String = Maschera(s, nDepth)
        Dim l As MatchCollection = Regex.Matches(m, strPattern, OPZ)
        For i As Integer = l.Count - 1 To 0 Step -1
            s = s.Substring(0, l(i).Index) & strNuovo & s.Substring(l(i).Index + l(i).Length)
        Next
        Return s
    End Function

    ''' <summary>SELECT [DISTINCT] TOP n ... becomes SELECT [DISTINCT] ... LIMIT n at the end of its query.</summary>
    Private Shared Function AdattaTop(ByVal s As String) As String
        Do
            Dim nDepth As Integer() = Nothing
            Dim m As String = Maschera(s, nDepth)
            Dim mt As Match = Regex.Match(m, "\bSELECT\s+(DISTINCT\s+)?(TOP\s*\(?\s*(\d+)\s*\)?\s+)", OPZ)
            If Not mt.Success Then Return s
            Dim d0 As Integer = nDepth(mt.Index)
            Dim nFine As Integer = s.Length
            For i As Integer = mt.Index To s.Length - 1
                If nDepth(i) < d0 OrElse (m(i) = ";"c AndAlso nDepth(i) = d0) Then nFine = i : Exit For
            Next
            Dim g As Group = mt.Groups(2)
            s = s.Substring(0, nFine).TrimEnd() & " LIMIT " & mt.Groups(3).Value & s.Substring(nFine)
            s = s.Substring(0, g.Index) & s.Substring(g.Index + g.Length)
        Loop
    End Function

    ''' <summary>NAME(a, b ...) becomes strForma with {0}, {1} ... as the arguments.</summary>
    Private Shared Function AdattaFunzione(ByVal s As String, ByVal strNome As String, ByVal strForma As String) As String
        Do
            Dim nDepth As Integer() = Nothing
            Dim m As String = Maschera(s, nDepth)
            Dim mt As Match = Regex.Match(m, "(?<![\w.])" & strNome & "\s*\(", OPZ)
            If Not mt.Success Then Return s
            Dim nOpen As Integer = mt.Index + mt.Length - 1
            Dim nClose As Integer = Chiusa(s, nOpen)
            Dim args As List(Of String) = Dividi(s.Substring(nOpen + 1, nClose - nOpen - 1), ",")
            s = s.Substring(0, mt.Index) & String.Format(strForma, args.ConvertAll(Function(a) a.Trim()).ToArray()) & s.Substring(nClose + 1)
        Loop
    End Function

    ''' <summary>DELETE t WHERE ... and DELETE t FROM t a WHERE ... become DELETE FROM t [AS a] WHERE ...</summary>
    Private Shared Function AdattaDelete(ByVal s As String) As String
        Dim mt As Match = Regex.Match(s, "^\s*DELETE\s+(?!FROM\b)([\w\[\]\.]+)\s+FROM\s+([\w\[\]\.]+)(\s+(?:AS\s+)?(?!WHERE\b)(\w+))?", OPZ)
        If mt.Success Then
            Return "DELETE FROM " & mt.Groups(2).Value & If(mt.Groups(4).Success, " AS " & mt.Groups(4).Value, "") & s.Substring(mt.Index + mt.Length)
        End If
        mt = Regex.Match(s, "^\s*DELETE\s+(?!FROM\b)(?=[\w\[])", OPZ)
        If mt.Success Then Return "DELETE FROM " & s.Substring(mt.Index + mt.Length)
        Return s
    End Function

    ''' <summary>UPDATE t SET ... FROM t [a] JOIN x ON c ... WHERE w becomes
    ''' UPDATE t [AS a] SET ... FROM x ... WHERE (c) AND (w): the target leaves the FROM list, the
    ''' conditions of inner joins move to WHERE (SQLite lets no ON clause name the target).</summary>
    Private Shared Function AdattaUpdateFrom(ByVal s As String) As String
        ' WITH cte AS (...) UPDATE ...: the common table expressions stay in front of the UPDATE.
        Dim nVerbo As Integer = InizioVerbo(s)
        If nVerbo > 0 Then Return s.Substring(0, nVerbo) & AdattaUpdateFrom(s.Substring(nVerbo))
        Dim mt As Match = Regex.Match(s, "^\s*UPDATE\s+([\w\[\]\.]+)\s+SET\s", OPZ)
        If Not mt.Success Then Return s
        Dim strTarget As String = mt.Groups(1).Value
        Dim nLen As Integer
        Dim nFrom As Integer = Trova(s, "\bFROM\b", mt.Index + mt.Length, nLen)
        If nFrom < 0 Then Return s
        Dim strSet As String = s.Substring(mt.Index + mt.Length, nFrom - mt.Index - mt.Length)
        Dim strFrom As String = s.Substring(nFrom + nLen)
        Dim strWhere As String = ""
        Dim nWhere As Integer = Trova(strFrom, "\bWHERE\b", 0, nLen)
        If nWhere >= 0 Then
            strWhere = strFrom.Substring(nWhere + nLen).Trim()
            strFrom = strFrom.Substring(0, nWhere)
        End If
        ' The parts of the FROM list: the first, then each join with its kind and ON condition.
        Dim nDepth As Integer() = Nothing
        Dim m As String = Maschera(strFrom, nDepth)
        Dim lTipi As New List(Of String) From {""}
        Dim lParti As New List(Of String)
        Dim nDa As Integer = 0
        For Each j As Match In Regex.Matches(m, "(\bINNER\s+JOIN\b|\bLEFT\s+(OUTER\s+)?JOIN\b|\bRIGHT\s+(OUTER\s+)?JOIN\b|\bCROSS\s+JOIN\b|\bJOIN\b|,)", OPZ)
            If nDepth(j.Index) <> 0 Then Continue For
            lParti.Add(strFrom.Substring(nDa, j.Index - nDa))
            lTipi.Add(Regex.Replace(j.Value.ToUpperInvariant(), "\s+", " "))
            nDa = j.Index + j.Length
        Next
        lParti.Add(strFrom.Substring(nDa))
        Dim lCond As New List(Of String)
        Dim strAlias As String = ""
        Dim sbFrom As New StringBuilder
        Dim bTrovato As Boolean = False
        For i As Integer = 0 To lParti.Count - 1
            Dim strParte As String = lParti(i).Trim()
            Dim strCond As String = ""
            Dim nOn As Integer = Trova(strParte, "\bON\b", 0, nLen)
            If nOn >= 0 Then
                strCond = strParte.Substring(nOn + nLen).Trim()
                strParte = strParte.Substring(0, nOn).Trim()
            End If
            Dim mp As Match = Regex.Match(strParte, "^([\w\[\]\.]+)(?:\s+(?:AS\s+)?(\w+))?$", OPZ)
            Dim bTarget As Boolean = Not bTrovato AndAlso mp.Success AndAlso
                (String.Equals(mp.Groups(1).Value, strTarget, StringComparison.OrdinalIgnoreCase) OrElse
                 String.Equals(mp.Groups(2).Value, strTarget, StringComparison.OrdinalIgnoreCase))
            Dim strTipo As String = lTipi(i)
            If bTarget Then
                bTrovato = True
                strTarget = mp.Groups(1).Value
                If mp.Groups(2).Success Then strAlias = mp.Groups(2).Value
                If strCond <> "" Then lCond.Add(strCond)
                Continue For
            End If
            If strTipo.StartsWith("LEFT") OrElse strTipo.StartsWith("RIGHT") Then
                If sbFrom.Length = 0 Then
                    If strCond <> "" Then lCond.Add(strCond)
                    sbFrom.Append(strParte)
                Else
                    sbFrom.Append(" " & strTipo & " " & strParte & If(strCond <> "", " ON " & strCond, ""))
                End If
            Else
                If strCond <> "" Then lCond.Add(strCond)
                If sbFrom.Length > 0 Then sbFrom.Append(If(strTipo = ",", ", ", " JOIN "))
                sbFrom.Append(strParte)
            End If
        Next
        If Not bTrovato Then Return s
        ' SQLite takes no table name before the columns that SET assigns.
        Dim lSet As List(Of String) = Dividi(strSet, ",")
        For i As Integer = 0 To lSet.Count - 1
            lSet(i) = Regex.Replace(lSet(i), "^\s*[\w\[\]]+\s*\.\s*(?=[\w\[]+\s*=)", " ", OPZ)
        Next
        If strWhere <> "" Then lCond.Add(strWhere)
        Dim sb As New StringBuilder("UPDATE " & strTarget)
        If strAlias <> "" Then sb.Append(" AS " & strAlias)
        sb.Append(" SET " & String.Join(",", lSet).Trim())
        If sbFrom.Length > 0 Then sb.Append(" FROM " & sbFrom.ToString())
        If lCond.Count > 0 Then sb.Append(" WHERE " & String.Join(" AND ", lCond.ConvertAll(Function(c) "(" & c & ")").ToArray()))
        Return sb.ToString()
    End Function

    ''' <summary>True when the (adapted) statement returns rows.</summary>
    Public Shared Function IsQuery(ByVal strSQL As String) As Boolean
        Return Regex.IsMatch(strSQL.Substring(InizioVerbo(strSQL)), "^\s*\(?\s*(SELECT|WITH|PRAGMA|VALUES)\b", OPZ)
    End Function

    ''' <summary>Where the statement after "WITH cte AS (...)" begins; 0 when there is no WITH.</summary>
    Private Shared Function InizioVerbo(ByVal s As String) As Integer
        If Not Regex.IsMatch(s, "^\s*WITH\b", OPZ) Then Return 0
        Return Math.Max(Trova(s, "\b(SELECT|INSERT|UPDATE|DELETE)\b", 0), 0)
    End Function
End Class
