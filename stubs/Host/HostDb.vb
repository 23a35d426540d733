' Stand-in for the host's database server: the one SQLite database file (through Mono.Data.Sqlite)
' that every DBTIPO of the host points at. The host start calls HostDb.Apri, which creates the
' file from schema.sql (SytaVan/schema.sql, copied beside the host) when it is missing.
Imports System.Data.Common
Imports System.Globalization
Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Public NotInheritable Class HostDb
    Private Shared strFileDb As String = Nothing

    Private Sub New()
    End Sub

    ''' <summary>The database file: set by Apri, else the SYTAVAN_DB environment setting, else
    ''' SytaVan.db beside the host.</summary>
    Public Shared Property FileDb() As String
        Get
            If String.IsNullOrEmpty(strFileDb) Then
                strFileDb = Environment.GetEnvironmentVariable("SYTAVAN_DB")
                If String.IsNullOrEmpty(strFileDb) Then strFileDb = Path.Combine(CartellaHost(), "SytaVan.db")
            End If
            Return strFileDb
        End Get
        Set(ByVal value As String)
            strFileDb = value
        End Set
    End Property

    ''' <summary>The host's folder (where it was built to, also when a test runner shadow-copies it).</summary>
    Public Shared Function CartellaHost() As String
        Return Path.GetDirectoryName(New Uri(GetType(HostDb).Assembly.CodeBase).LocalPath)
    End Function

    ''' <summary>The schema file: schema.sql beside the host.</summary>
    Public Shared Function FileSchema() As String
        Return Path.Combine(CartellaHost(), "schema.sql")
    End Function

    ''' <summary>Opens the database strFile (or FileDb), creating it from the schema when missing.
    ''' Returns the file's path.</summary>
    Public Shared Function Apri(Optional ByVal strFile As String = Nothing) As String
        If Not String.IsNullOrEmpty(strFile) Then FileDb = strFile
        If Not File.Exists(FileDb) Then CreaDaSchema(FileDb, FileSchema())
        Return FileDb
    End Function

    ''' <summary>Creates the database strFile from the statements of strSchema.</summary>
    Public Shared Sub CreaDaSchema(ByVal strFile As String, ByVal strSchema As String)
        If Not File.Exists(strSchema) Then Throw New FileNotFoundException("Schema del database non trovato: " & strSchema, strSchema)
        Dim strDir As String = Path.GetDirectoryName(Path.GetFullPath(strFile))
        If Not Directory.Exists(strDir) Then Directory.CreateDirectory(strDir)
        Dim strTmp As String = strFile & ".new"
        If File.Exists(strTmp) Then File.Delete(strTmp)
        Using cn As New SqliteConnection(StringaConnessione(strTmp))
            cn.Open()
            Using tr As DbTransaction = cn.BeginTransaction()
                Using cmd As DbCommand = cn.CreateCommand()
                    cmd.Transaction = tr
                    ' text compares without case, as under the company's SQL Server default collation
                    cmd.CommandText = Regex.Replace(File.ReadAllText(strSchema), "varchar\(\d+\)", "$0 COLLATE NOCASE")
                    cmd.ExecuteNonQuery()
                End Using
                tr.Commit()
            End Using
        End Using
        SqliteConnection.ClearAllPools()
        File.Move(strTmp, strFile)
    End Sub

    Private Shared Function StringaConnessione(ByVal strFile As String) As String
        Return "Data Source=" & strFile & ";Version=3;Pooling=False"
    End Function

    ''' <summary>A new open connection to the database (created from the schema when missing).</summary>
    Public Shared Function NuovaConnessione() As DbConnection
        Apri()
        Dim cn As New SqliteConnection(StringaConnessione(FileDb))
        cn.Open()
        Using cmd As DbCommand = cn.CreateCommand()
            cmd.CommandText = "PRAGMA busy_timeout = 10000"
            cmd.ExecuteNonQuery()
        End Using
        Return cn
    End Function

    ''' <summary>A data adapter over cmd (for filling DataTables).</summary>
    Public Shared Function NuovoAdapter(ByVal cmd As DbCommand) As DbDataAdapter
        Return New SqliteDataAdapter(CType(cmd, SqliteCommand))
    End Function

    ''' <summary>The value as the database keeps it: dates as the text CDataSQL writes, Nothing as NULL.</summary>
    Public Shared Function ValoreDb(ByVal o As Object) As Object
        If o Is Nothing OrElse o Is DBNull.Value Then Return DBNull.Value
        If TypeOf o Is Date Then Return CType(o, Date).ToString("yyyy-MM-dd HH:mm:ss", CultureInfo.InvariantCulture)
        If TypeOf o Is Boolean Then Return If(CBool(o), 1, 0)
        Return o
    End Function

    ''' <summary>The columns of the primary key of strTabella, in order (none when it has none).</summary>
    Public Shared Function ChiavePrimaria(ByVal cn As DbConnection, ByVal tr As DbTransaction, ByVal strTabella As String) As List(Of String)
        Dim l As New List(Of KeyValuePair(Of Integer, String))
        Using cmd As DbCommand = cn.CreateCommand()
            cmd.Transaction = tr
            cmd.CommandText = "PRAGMA table_info(""" & strTabella.Replace("""", "") & """)"
            Using rd As DbDataReader = cmd.ExecuteReader()
                While rd.Read()
                    Dim nPk As Integer = Convert.ToInt32(rd("pk"))
                    If nPk > 0 Then l.Add(New KeyValuePair(Of Integer, String)(nPk, CStr(rd("name"))))
                End While
            End Using
        End Using
        l.Sort(Function(a, b) a.Key.CompareTo(b.Key))
        Return l.ConvertAll(Function(k) k.Value)
    End Function

    ''' <summary>The columns of strTabella in the database (lower case), none when it is missing.</summary>
    Public Shared Function Colonne(ByVal cn As DbConnection, ByVal tr As DbTransaction, ByVal strTabella As String) As List(Of String)
        Dim l As New List(Of String)
        Using cmd As DbCommand = cn.CreateCommand()
            cmd.Transaction = tr
            cmd.CommandText = "PRAGMA table_info(""" & strTabella.Replace("""", "") & """)"
            Using rd As DbDataReader = cmd.ExecuteReader()
                While rd.Read()
                    l.Add(CStr(rd("name")).ToLowerInvariant())
                End While
            End Using
        End Using
        Return l
    End Function
End Class
