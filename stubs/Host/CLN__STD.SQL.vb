' Stand-in for the host's SQL formatters of CLN__STD (the rest of the module is in CLN__STD.vb):
' literals that the SQLite database of HostDb reads back as the same values.
Imports System.Globalization

Partial Public Module CLN__STD
    ''' <summary>A text literal: 'O''Brien'.</summary>
    Public Function CStrSQL(ByVal strValore As String) As String
        If strValore Is Nothing Then strValore = ""
        Return "'" & strValore.Replace("'", "''") & "'"
    End Function

    Public Function CStrSQL(ByVal oValore As Object) As String
        Return CStrSQL(NTSCStr(oValore))
    End Function

    Public Function CStrSQL(ByVal nValore As Integer) As String
        Return CStrSQL(nValore.ToString(CultureInfo.InvariantCulture))
    End Function

    ''' <summary>A number literal with a point for decimals: 1234.5.</summary>
    Public Function CDblSQL(ByVal dValore As Decimal) As String
        Return dValore.ToString(CultureInfo.InvariantCulture)
    End Function

    Public Function CDblSQL(ByVal dValore As Double) As String
        Return dValore.ToString("R", CultureInfo.InvariantCulture)
    End Function

    Public Function CDblSQL(ByVal oValore As Object) As String
        Return CDblSQL(NTSCDec(oValore))
    End Function

    Public Function CDblSQL(ByVal strValore As String) As String
        Return CDblSQL(NTSCDec(strValore))
    End Function

    ''' <summary>A date literal in the form the database keeps dates: '2024-03-15 00:00:00'.</summary>
    Public Function CDataSQL(ByVal dValore As Date) As String
        Return "'" & dValore.ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture) & "'"
    End Function

    ''' <summary>A date and time literal: '2024-03-15 10:20:30'.</summary>
    Public Function CDataOraSQL(ByVal dValore As Date) As String
        Return CDataSQL(dValore)
    End Function

    Public Function CDataSQL(ByVal strValore As String) As String
        Return CDataSQL(NTSCDate(strValore))
    End Function

    Public Function CDataSQL(ByVal oValore As Object) As String
        If oValore Is Nothing OrElse IsDBNull(oValore) Then Return "NULL"
        Return CDataSQL(NTSCDate(oValore))
    End Function
End Module
