' Stand-in for the host's shared helpers module CLN__STD: converters, error handling, loading of
' classes by name, report string helpers. (The SQL formatters are in CLN__STD.SQL.vb.)
Imports System.Globalization
Imports System.IO

Partial Public Module CLN__STD
    Private ReadOnly ciIta As CultureInfo = CultureInfo.GetCultureInfo("it-IT")

    Private Function IsVuoto(ByVal o As Object) As Boolean
        Return o Is Nothing OrElse TypeOf o Is DBNull OrElse (TypeOf o Is String AndAlso CStr(o).Trim = "")
    End Function

    Private Function ToDec(ByVal o As Object) As Decimal
        If IsVuoto(o) Then Return 0D
        If TypeOf o Is Boolean Then Return If(CBool(o), -1D, 0D)
        If TypeOf o Is String Then
            Dim d As Decimal
            Dim s As String = CStr(o).Trim
            If Decimal.TryParse(s, NumberStyles.Any, CultureInfo.CurrentCulture, d) Then Return d
            If Decimal.TryParse(s, NumberStyles.Any, CultureInfo.InvariantCulture, d) Then Return d
            Return 0D
        End If
        Try
            Return Convert.ToDecimal(o)
        Catch
            Return 0D
        End Try
    End Function

    Public Function NTSCStr(ByVal o As Object) As String
        If o Is Nothing OrElse TypeOf o Is DBNull Then Return ""
        Return CStr(o)
    End Function

    Public Function NTSCInt(ByVal o As Object) As Integer
        Return CInt(Math.Truncate(ToDec(o)))
    End Function

    Public Function NTSCShort(ByVal o As Object) As Short
        Return CShort(Math.Truncate(ToDec(o)))
    End Function

    Public Function NTSCDec(ByVal o As Object) As Decimal
        Return ToDec(o)
    End Function

    ''' <summary>A value rounded to nDecimali decimals (halves away from zero).</summary>
    Public Function ArrDbl(ByVal dValore As Double, ByVal nDecimali As Integer) As Double
        Return Math.Round(dValore, nDecimali, MidpointRounding.AwayFromZero)
    End Function

    ''' <summary>Date of a value; texts are read as dd/MM/yyyy; empty gives 01/01/1900.</summary>
    Public Function NTSCDate(ByVal o As Object) As Date
        If IsVuoto(o) Then Return New Date(1900, 1, 1)
        If TypeOf o Is Date Then Return CDate(o)
        Dim d As Date
        If Date.TryParse(CStr(o).Trim, ciIta, DateTimeStyles.None, d) Then Return d
        If Date.TryParse(CStr(o).Trim, CultureInfo.InvariantCulture, DateTimeStyles.None, d) Then Return d
        Return New Date(1900, 1, 1)
    End Function

    ''' <summary>A date text in the form the date fields show (dd/MM/yyyy).</summary>
    Public Function IntSetDate(ByVal o As Object) As String
        Return NTSCDate(o).ToString("dd/MM/yyyy")
    End Function

    ''' <summary>The two cell values are the same (the column update has nothing to do).</summary>
    Public Function ValoriUguali(ByVal strVal1 As String, ByVal strVal2 As String) As Boolean
        Return NTSCStr(strVal1) = NTSCStr(strVal2)
    End Function

    ''' <summary>Checks the proposed value of a cell fits its column (length of a text, a number for
    ''' a numeric column, a date for a date column); strErr gets the message when it does not.</summary>
    Public Function CheckCellaShort(ByRef e As DataColumnChangeEventArgs, ByRef strErr As String) As Boolean
        strErr = ""
        Dim v As Object = e.ProposedValue
        If IsVuoto(v) Then Return True
        Dim t As Type = e.Column.DataType
        If t Is GetType(String) Then
            If e.Column.MaxLength > 0 AndAlso CStr(v).Length > e.Column.MaxLength Then
                strErr = "Il valore del campo " & e.Column.ColumnName & " supera " & e.Column.MaxLength & " caratteri"
                Return False
            End If
        ElseIf t Is GetType(Date) Then
            If Not TypeOf v Is Date AndAlso Not IsDate(v) Then
                strErr = "Data non valida nel campo " & e.Column.ColumnName
                Return False
            End If
        ElseIf t.IsPrimitive OrElse t Is GetType(Decimal) Then
            If Not IsNumeric(v) AndAlso Not TypeOf v Is Boolean Then
                strErr = "Valore numerico non valido nel campo " & e.Column.ColumnName
                Return False
            End If
        End If
        Return True
    End Function

    '-------------------------------------------------------------------------------------------
    ' errors
    '-------------------------------------------------------------------------------------------
    ''' <summary>Text of an error: the message, where it came from and the SQL given.</summary>
    Public Function GestError(ByVal ex As Object, ByRef obj As Object, Optional ByVal sStr As String = "",
                              Optional ByVal strInfoError As String = "", Optional ByVal strLogFile As String = "",
                              Optional ByVal bLog As Boolean = False) As String
        Dim strMsg As String
        If TypeOf ex Is Exception Then
            strMsg = CType(ex, Exception).Message
        ElseIf TypeOf ex Is ErrObject Then
            strMsg = CType(ex, ErrObject).Description
        Else
            strMsg = NTSCStr(ex)
        End If
        If obj IsNot Nothing Then strMsg &= " [" & obj.GetType.Name & "]"
        If NTSCStr(sStr) <> "" Then strMsg &= vbCrLf & sStr
        If bLog AndAlso NTSCStr(strLogFile) <> "" Then
            Try
                File.AppendAllText(strLogFile, Now.ToString("yyyy-MM-dd HH:mm:ss") & " " & strMsg & vbCrLf)
            Catch
            End Try
        End If
        Return strMsg
    End Function

    ''' <summary>Shows an error through the application's error box; returns its text.</summary>
    Public Function GestErr(ByVal ex As Object, ByRef obj As Object, Optional ByVal sStr As String = "") As String
        Dim strMsg As String = GestError(ex, obj, sStr)
        If CLE__APP.AppCorrente IsNot Nothing Then CLE__APP.AppCorrente.MsgBoxErr(strMsg)
        Return strMsg
    End Function

    ''' <summary>True: an entity throws its errors to the caller (not as a remote event).</summary>
    Public Function GestErrorCallThrow() As Boolean
        Return True
    End Function

    '-------------------------------------------------------------------------------------------
    ' loading by name
    '-------------------------------------------------------------------------------------------
    ''' <summary>Creates the class of strClasse ("BExxxx" -> CLExxxx, or its CLFxxxx customisation)
    ''' in obj. False with the message in strErr when it cannot.</summary>
    Public Function NTSIstanziaDll(ByVal strServerDir As String, ByVal strNetDir As String, ByVal strDll As String,
                                   ByVal strClasse As String, ByRef obj As Object, ByRef strErr As String,
                                   Optional ByVal bRemoting As Boolean = False, Optional ByVal strRemoteServer As String = "",
                                   Optional ByVal strRemotePort As String = "") As Boolean
        Try
            obj = HostLoader.CreaOggetto(strClasse)
            Return True
        Catch ex As Exception
            strErr = ex.Message
            Return False
        End Try
    End Function

    '-------------------------------------------------------------------------------------------
    ' report strings (Crystal formula syntax)
    '-------------------------------------------------------------------------------------------
    Public Function ConvStrRpt(ByVal strVal As String) As String
        Return "'" & NTSCStr(strVal).Replace("'", "''") & "'"
    End Function

    Public Function ConvDataRpt(ByVal oVal As Object) As String
        Return NTSCDate(oVal).ToString("'Date('yyyy','M','d')'")
    End Function
End Module
