' Wraps one SQL Server connection for building a database from script and data files and for small
' reads and writes. The constructors either take a connection string and may at once create
' objects and load data, or take server, instance and database names and only build a
' Windows-authentication connection. Creation reads the SQL folder, relative to the working
' directory: .sql files are split into batches and run, and .xml files are pushed through
' per-table stored procedures. Each phase reports progress through CreaOggettoDB. The helper
' methods share mConnessione and differ in how they treat its state: the setup and record methods
' always close it, while the ExecuteScalar and ExecuteNonQuery family restore whatever state they
' found.
Imports System.Data.SqlClient
Imports System.IO
Imports System.Text
Imports System.Reflection
Imports System.Windows.Forms

''' <summary>
''' Callers must set up a connection before calling any database method, since every method uses
''' mConnessione and the parameterless constructor builds none.
''' </summary>
Public Class cDB

#Region "Dichiarazioni"
    ''' <summary>
    ''' Holds "server\instance" when an instance name was given to the name-based constructors,
    ''' otherwise the bare server, or the DataSource parsed from a connection string.
    ''' </summary>
    Private mNomeServerSQL As String
    Private mNomeIstanzaSQL As String
    ''' <summary>
    ''' Set by the name-based constructors to the server without instance; the connection-string
    ''' constructor does not assign it.
    ''' </summary>
    Private mNomeServerSQLSenzaIstanza As String
    Private mNomeDbSQL As String
    ''' <summary>
    ''' Shared by every instance method; created in the constructors or rebuilt by the NomeDbSQL
    ''' setter.
    ''' </summary>
    Private mConnessione As SqlConnection

    '<summary>
    'Definisce se è o no un db principale
    '</summary>
    Private mDbPrincipale As Boolean

    '<summary>
    'Conterrà la versione del database
    '</summary>
    Private mVersioneDB As Short

    '<summary>
    'Conterrà il percorso su cui è stato installato SQL
    '</summary>
    Private mPercorso As String

    '<summary>
    'Conterrà la versione di Sql Server
    '</summary>
    Private mVersioneSQL As Integer

#End Region

#Region "Metodi costruttori"
    ''' <summary>
    ''' Builds no connection, because the name-based constructor skips it when server and database
    ''' are empty; set NomeServerSQL and then NomeDbSQL to get one.
    ''' </summary>
    Public Sub New()
        Me.New("", "", "", False)
    End Sub

    Public Sub New(ByVal vStringaConnessione As String)
        Me.New(vStringaConnessione, False)
    End Sub

    Public Sub New(ByVal vStringaConnessione As String, ByVal vDbProcedura As Boolean)
        Me.New(vStringaConnessione, vDbProcedura, False)
    End Sub

    ''' <summary>
    ''' Entry point for building a database: vDbProcedura picks the Arcproc scripts (names starting
    ''' with 9), otherwise the company scripts are run, optionally after dropping listed objects,
    ''' and the data files are loaded.
    ''' </summary>
    Public Sub New(ByVal vStringaConnessione As String, ByVal vDbProcedura As Boolean, ByVal vSvuotaDB As Boolean)
        mConnessione = New SqlConnection(vStringaConnessione)
        ' DataSource and Database are parsed from the connection string, so NomeServerSQL and
        ' NomeDbSQL reflect it without opening the connection.
        mNomeServerSQL = mConnessione.DataSource
        mNomeDbSQL = mConnessione.Database

        'Creo gli oggetti nel DB
        If vDbProcedura Then
            ' Only the 9*.sql scripts run here; no data files are loaded on this path.
            CreaOggettiArcproc()
        Else
            ' CaricaDati runs only when CreaOggettiAzienda returns True, which happens even if
            ' single batches failed, since those errors are caught and shown inside the loop; only
            ' an outer failure, such as an unopenable connection or a missing SQL folder, skips
            ' the data load.
            If vSvuotaDB Then CancellaOggetti()

            'Se sono riuscito a creare gli oggetti carico i dati di base
            If CreaOggettiAzienda() Then CaricaDati()
        End If

        ' Runs last so the version query sees the connection after the setup methods have closed
        ' it; it opens and closes the connection itself.
        LeggeVersione()
    End Sub

    Public Sub New(ByVal vNomeServer As String, ByVal vNomeIstanza As String)
        Me.New(vNomeServer, vNomeIstanza, "", False)
    End Sub

    Public Sub New(ByVal vNomeServer As String, ByVal vNomeIstanza As String, ByVal vNomeDB As String)
        Me.New(vNomeServer, vNomeIstanza, vNomeDB, False)
    End Sub

    ''' <summary>
    ''' Example: ("SRV", "INST", "Db") gives the data source "SRV\INST"; ("SRV", "", "Db") gives
    ''' "SRV".
    ''' </summary>
    Public Sub New(ByVal vNomeServer As String, ByVal vNomeIstanza As String, ByVal vNomeDB As String, ByVal vDbProcedura As Boolean)

        If vNomeIstanza = "" Then
            mNomeServerSQL = vNomeServer
        Else
            mNomeServerSQL = vNomeServer & "\" & vNomeIstanza
        End If
        mNomeDbSQL = vNomeDB
        mNomeIstanzaSQL = vNomeIstanza
        mNomeServerSQLSenzaIstanza = vNomeServer

        ' "> """ is true only for non-empty strings, and VB treats Nothing as "", so a missing
        ' server or database leaves mConnessione unset and the SQL version at 0.
        If (mNomeDbSQL > "" AndAlso mNomeServerSQL > "") Then
            ' Always uses integrated security; there is no name-based path for SQL logins.
            mConnessione = New SqlConnection("Data Source=" & mNomeServerSQL & ";Initial Catalog=" & mNomeDbSQL & ";Integrated Security=True")
            LeggeVersione()
        End If
    End Sub
#End Region

#Region "Proprietà"
    Public Property NomeServerSQL() As String
        Get
            Return mNomeServerSQL
        End Get
        Set(Value As String)
            ' Does not rebuild the connection; only the NomeDbSQL setter does, so set the server
            ' before the database.
            mNomeServerSQL = Value
        End Set
    End Property

    Public ReadOnly Property NomeIstanzaSQL() As String
        Get
            Return mNomeIstanzaSQL
        End Get
    End Property

    Public ReadOnly Property NomeServerSQLSenzaIstanza() As String
        Get
            Return mNomeServerSQLSenzaIstanza
        End Get
    End Property

    Public Property NomeDbSQL() As String
        Get
            Return mNomeDbSQL
        End Get
        Set(ByVal Value As String)
            mNomeDbSQL = Value
            ' Replaces the connection object with a new one built from the current server name; an
            ' open connection held before is not closed here.
            mConnessione = New SqlConnection("Data Source=" & mNomeServerSQL & ";Initial Catalog=" & mNomeDbSQL & ";Integrated Security=True")
        End Set
    End Property

    Public Property DbPrincipale() As Boolean
        Get
            Return mDbPrincipale
        End Get
        Set(ByVal Value As Boolean)
            mDbPrincipale = Value
        End Set
    End Property

    Public ReadOnly Property Connessione() As SqlConnection
        Get
            Return mConnessione
        End Get
    End Property

    Public ReadOnly Property Percorso() As String
        Get
            Return mPercorso
        End Get
    End Property

    Public ReadOnly Property VersioneDB() As Short
        Get
            Return mVersioneDB
        End Get
    End Property

    Public ReadOnly Property VersioneSQL() As Integer
        Get
            Return mVersioneSQL
        End Get
    End Property
#End Region

#Region "Eventi"
    ''' <summary>
    ''' Tipo names the phase, Nome is "Inizio", a file path or "Fine", and Numero is the file count
    ''' at the start, a number taken from the file name for each file, and 0 at the end.
    ''' </summary>
    Public Event CreaOggettoDB(ByVal Tipo As String, ByVal Nome As String, ByVal Numero As Integer)

#End Region

#Region "Metodi"
    ''' <summary>
    ''' Drops the tables and procedures listed in SQL\ElencoOggettiDB.xml; a missing file leaves the
    ''' database untouched and still returns True.
    ''' </summary>
    Public Function CancellaOggetti() As Boolean
        Dim vRisultato As Boolean = False
        Dim vNomeOggetto As String
        Dim vTipoOggetto As String
        Dim vComando As SqlCommand
        Dim vDescrizione As String

        Try
            ' Opens only when closed, but the Finally below always closes, so a caller's open
            ' connection does not stay open.
            If mConnessione.State = ConnectionState.Closed Then mConnessione.Open()

            vComando = New SqlCommand
            vComando.Connection = mConnessione

            'Elimino tutti gli oggetti creati	
            If File.Exists("SQL\ElencoOggettiDB.xml") Then
                ' The table is named Oggetto and its two columns are declared before ReadXml, so
                ' the file's Oggetto elements are read into them as strings.
                Using dt As New DataTable("Oggetto")
                    dt.Columns.Add("NomeOggetto", System.Type.GetType("System.String"))
                    dt.Columns.Add("TipoOggetto", System.Type.GetType("System.String"))
                    dt.ReadXml("SQL\ElencoOggettiDB.xml")

                    For Each vDrOggetto As DataRow In dt.Rows
                        vNomeOggetto = CType(vDrOggetto("NomeOggetto"), String)
                        vTipoOggetto = CType(vDrOggetto("TipoOggetto"), String)

                        'Vedo se è una tabella
                        If vTipoOggetto = "T" Then
                            ' The IF EXISTS guard with type U makes dropping an already missing
                            ' table a no-op instead of an error.
                            vDescrizione = "IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[" & vNomeOggetto & "]') AND type in (N'U')) "
                            vDescrizione = vDescrizione & "DROP TABLE [dbo].[" & vNomeOggetto & "]"
                            vComando.CommandType = CommandType.Text
                            vComando.CommandText = vDescrizione
                            Try
                                vComando.ExecuteNonQuery()
                            Catch vEx As SqlException
                                MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
                            Catch vEx As Exception
                                MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
                            End Try
                        End If

                        'Vedo se è una Stored Procedure
                        If vTipoOggetto = "P" Then
                            ' Unlike the table branch, this has no inner Try: a failed procedure
                            ' drop ends the whole loop at the outer Catch and the method returns
                            ' False. Types other than T and P are ignored.
                            vDescrizione = "IF  EXISTS (SELECT * FROM sys.objects WHERE object_id = OBJECT_ID(N'[dbo].[" & vNomeOggetto & "]') AND type in (N'P', N'PC')) "
                            vDescrizione = vDescrizione & "DROP PROCEDURE [dbo].[" & vNomeOggetto & "]"
                            vComando.CommandType = CommandType.Text
                            vComando.CommandText = vDescrizione
                            vComando.ExecuteNonQuery()
                        End If
                    Next
                End Using

            End If
            ' Reached only when no exception escaped, so True also covers individual table drops
            ' that failed and were shown.
            vRisultato = True

            vComando.Dispose()
            mConnessione.Close()
        Catch vEx As SqlException
            MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
        Catch vEx As Exception
            MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
        Finally
            mConnessione.Close()
        End Try

        Return vRisultato
    End Function

    ''' <summary>
    ''' Runs the non-9 scripts with a version filter and records the last version executed in
    ''' mVersioneDB.
    ''' </summary>
    Public Function CreaOggetti() As Boolean
        Dim vComando As SqlCommand
        Dim vReader As TextReader
        Dim vStored As String
        Dim vVersioneOld As Short : vVersioneOld = 0

        vComando = New SqlCommand
        ' Assigning to the function name sets the return value, which stays False unless the whole
        ' loop finishes.
        CreaOggetti = False

        Try
            'Apro la connessione
            mConnessione.Open()

            vComando.Connection = mConnessione
            vComando.CommandType = CommandType.Text

            'Creo gli oggetti
            '------------------------------------------------------
            'TABELLE
            '------------------------------------------------------

            'Elenco tutti file.sql
            Dim vElencoCreaOggettiTabelle() As String
            ' GetFiles returns paths such as "SQL\0123_Name.sql", so Substring(4, ...) skips the
            ' four characters "SQL\" and reads the numeric prefix.
            vElencoCreaOggettiTabelle = IO.Directory.GetFiles("SQL", "*.sql")
            RaiseEvent CreaOggettoDB("Tabelle", "Inizio", vElencoCreaOggettiTabelle.Length)
            For Each vFile As String In vElencoCreaOggettiTabelle
                'Vedo se l'oggetto è da considerare di Arcproc
                If vFile.Substring(4, 1) <> "9" Then
                    'Carico lo script
                    If CType(vFile.Substring(4, 4), Short) > vVersioneOld Then
                        ' The four-digit prefix must exceed the last one executed; vVersioneOld
                        ' starts at 0 and is updated after each file, so of two files with the
                        ' same prefix only the first in GetFiles order runs. Example: 0100, 0100,
                        ' 0200 run the first and third.
                        vReader = New StreamReader(vFile)
                        vStored = vReader.ReadToEnd
                        ' GO is a client-side batch separator, not T-SQL, so the script is split
                        ' on a line holding only GO; other spellings, such as trailing spaces or
                        ' lower case, stay inside a batch.
                        Dim vSeparatore(0) As String : vSeparatore(0) = vbCrLf & "GO" & vbCrLf
                        Dim sDaEseguire() As String = vStored.Split(vSeparatore, StringSplitOptions.RemoveEmptyEntries)

                        For Each sEsegui As String In sDaEseguire
                            vComando.CommandText = sEsegui
                            ' Skips batches made only of whitespace, which RemoveEmptyEntries
                            ' alone does not remove.
                            If vComando.CommandText.Trim > "" Then
                                Try
                                    vComando.ExecuteNonQuery()
                                Catch vEx As SqlException
                                    MessageBox.Show(vFile & vbCrLf & vEx.Message & vbCrLf & vComando.CommandText, My.Application.Info.ProductName)
                                Catch vEx As Exception
                                    MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
                                End Try
                            End If
                        Next
                        vReader.Close()
                        ' Numero takes three digits of the prefix: "SQL\0123_Name.sql" gives
                        ' "012", that is 12.
                        RaiseEvent CreaOggettoDB("Tabelle", vFile, CType(vFile.Substring(4, 3), Integer))
                        vVersioneOld = CType(vFile.Substring(4, 4), Short)
                    End If
                End If
            Next
            RaiseEvent CreaOggettoDB("Tabelle", "Fine", 0)
            CreaOggetti = True

            'Aggiorno la versione del database
            mVersioneDB = vVersioneOld

            ' Reached only without an exception, so mVersioneDB above keeps its previous value
            ' when the loop fails.
            vComando.Dispose()
            mConnessione.Close()
        Catch vEx As SqlException
            MessageBox.Show(vEx.Message & vbCrLf & vComando.CommandText, My.Application.Info.ProductName)
        Catch vEx As Exception
            MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
        Finally
            mConnessione.Close()
        End Try
    End Function

    Public Function CreaOggettiAzienda() As Boolean
        CreaOggettiAzienda = False

        Try
            'Apro la connessione
            mConnessione.Open()
            ' Same batch runner as CreaOggetti but without the version filter: every file not
            ' starting with 9 runs, including ones with equal prefixes.
            Dim vComando As New SqlCommand
            vComando.Connection = mConnessione
            vComando.CommandType = CommandType.Text

            'Elenco tutti i file.sql
            Dim vElencoCreaOggettiTabelle() As String = IO.Directory.GetFiles("SQL", "*.sql")
            RaiseEvent CreaOggettoDB("Stored procedure", "Inizio", vElencoCreaOggettiTabelle.Length)
            Dim vReader As TextReader
            For Each vFile As String In vElencoCreaOggettiTabelle
                'Vedo se l'oggetto è da considerare di Arcproc
                If vFile.Substring(4, 1) <> "9" Then
                    vReader = New StreamReader(vFile)
                    Dim vStored As String = vReader.ReadToEnd
                    Dim vSeparatore(0) As String : vSeparatore(0) = vbCrLf & "GO" & vbCrLf
                    Dim sDaEseguire() As String = vStored.Split(vSeparatore, StringSplitOptions.RemoveEmptyEntries)

                    For Each sEsegui As String In sDaEseguire
                        vComando.CommandText = sEsegui
                        If vComando.CommandText.Trim > "" Then
                            Try
                                vComando.ExecuteNonQuery()
                            Catch vEx As SqlException
                                MessageBox.Show(vFile & vbCrLf & vEx.Message & vbCrLf & vComando.CommandText, My.Application.Info.ProductName)
                            Catch vEx As Exception
                                MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
                            End Try
                        End If
                    Next

                    vReader.Close()
                    RaiseEvent CreaOggettoDB("Stored procedure", vFile, CType(vFile.Substring(4, 3), Integer))
                End If
            Next
            RaiseEvent CreaOggettoDB("Stored procedure", "Fine", 0)
            ' True once the loop finishes; failed batches were shown and skipped, so it does not
            ' mean every statement succeeded.
            CreaOggettiAzienda = True

            vComando.Dispose()
            mConnessione.Close()
        Catch vEx As SqlException
            MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
        Catch vEx As Exception
            MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
        Finally
            mConnessione.Close()
        End Try
    End Function

    Public Function CreaOggettiArcproc() As Boolean
        Dim risultato As Boolean = False
        Try
            'Apro la connessione
            mConnessione.Open()
            Dim cmd As New SqlCommand
            cmd.Connection = mConnessione
            cmd.CommandType = CommandType.Text

            'Elenco tutti i file.sql
            Dim elencoCreaOggettiTabelle() As String = IO.Directory.GetFiles("SQL", "9*.sql")
            ' The "9*.sql" pattern in GetFiles does the filtering that the other two methods do
            ' with Substring(4, 1).
            RaiseEvent CreaOggettoDB("Stored procedure", "Inizio", elencoCreaOggettiTabelle.Length)
            Dim r As TextReader
            For Each s As String In elencoCreaOggettiTabelle
                r = New StreamReader(s)
                Dim stored As String = r.ReadToEnd
                Dim sDaEseguire() As String = stored.Split(New String() {vbCrLf & "GO" & vbCrLf}, StringSplitOptions.RemoveEmptyEntries)

                For Each sEsegui As String In sDaEseguire
                    cmd.CommandText = sEsegui
                    If cmd.CommandText.Trim > "" Then
                        Try
                            cmd.ExecuteNonQuery()
                        Catch ex As SqlException
                            MessageBox.Show(s & vbCrLf & ex.Message & vbCrLf & cmd.CommandText, My.Application.Info.ProductName)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
                        End Try
                    End If
                Next

                r.Close()
                RaiseEvent CreaOggettoDB("Stored procedure", s, CType(s.Substring(4, 3), Integer))
            Next
            RaiseEvent CreaOggettoDB("Stored procedure", "Fine", 0)
            risultato = True
            cmd.Dispose()
            mConnessione.Close()
        Catch sEx As SqlException
            MessageBox.Show(sEx.Message, My.Application.Info.ProductName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Finally
            mConnessione.Close()
        End Try
        Return risultato
    End Function

    ''' <summary>
    ''' Each XML file, named like "0123_Table.xml", is read into a table filled through
    ''' spxm_TableSel and sent back through spxm_TableIns and spxm_TableUpd, with the same version
    ''' filter as CreaOggetti.
    ''' </summary>
    Public Function CaricaDati() As Boolean
        '----------------------------------------------------------------------------------
        'Procedimento :
        '- Carico gli xml dell'oggetto da portare a dataset
        '- Effettuo l'update dell'oggetto caricando i dati dalla reader
        '----------------------------------------------------------------------------------

        Dim vRisultato As Boolean = False
        Dim vNomeOggetto As String
        Dim vComandoSelect As SqlCommand
        Dim vComandoInsert As SqlCommand
        Dim vComandoUpdate As SqlCommand
        Dim vVersioneOld As Short

        Try
            ' The connection must be open before DeriveParameters, which queries the server for
            ' the procedure's parameters.
            If mConnessione.State = ConnectionState.Closed Then mConnessione.Open()

            'Istanzio le variabili
            vComandoSelect = New SqlCommand
            vComandoSelect.Connection = mConnessione
            vVersioneOld = 0
            vComandoSelect.CommandType = CommandType.StoredProcedure

            vComandoInsert = New SqlCommand
            vComandoInsert.Connection = mConnessione
            vComandoInsert.CommandType = CommandType.StoredProcedure

            vComandoUpdate = New SqlCommand
            vComandoUpdate.Connection = mConnessione
            vComandoUpdate.CommandType = CommandType.StoredProcedure

            'Creo gli oggetti
            '------------------------------------------------------
            'DATI
            '------------------------------------------------------
            'Elenco tutti i file .XML
            Dim vElencoCaricaTabelle() As String
            vElencoCaricaTabelle = IO.Directory.GetFiles("SQL", "*.xml")
            RaiseEvent CreaOggettoDB("Insert", "Inizio", vElencoCaricaTabelle.Length)
            For Each vFile As String In vElencoCaricaTabelle
                ' Only prefixes 0 to 8 are loaded, so 9* files, as for scripts, are excluded.
                If vFile.Substring(4, 1) Like "[0-8]" Then
                    If CType(vFile.Substring(4, 4), Short) > vVersioneOld Then
                        ' Takes the text between the first "_" and the first ".":
                        ' "SQL\0105_Articoli.xml" gives Substring(9, 7) = "Articoli". The path
                        ' must therefore have no "." or "_" before the file name.
                        vNomeOggetto = vFile.Substring(vFile.IndexOf("_") + 1, vFile.IndexOf(".") - (vFile.IndexOf("_") + 1))

                        vComandoSelect.CommandText = "spxm_" & vNomeOggetto & "Sel"
                        vComandoInsert.CommandText = "spxm_" & vNomeOggetto & "Ins"
                        vComandoUpdate.CommandText = "spxm_" & vNomeOggetto & "Upd"

                        'Carico i parametri
                        SqlCommandBuilder.DeriveParameters(vComandoSelect)
                        ' DeriveParameters replaces each command's parameter list, so the three
                        ' reused commands get the parameters of this file's procedures.
                        SqlCommandBuilder.DeriveParameters(vComandoInsert)
                        SqlCommandBuilder.DeriveParameters(vComandoUpdate)

                        'Faccio il giro dei parametri e li valorizzo a standard
                        For Each vParam As SqlParameter In vComandoSelect.Parameters
                            ' Each parameter is bound to the column with its name minus "@", so
                            ' the procedures' parameter names must match the XML column names.
                            If vParam.ParameterName <> "@RETURN_VALUE" Then
                                ' The select parameters get neutral values, 0 or "", so Fill runs
                                ' without caller input; other types are left unset.
                                vParam.SourceColumn = vParam.ParameterName.Substring(1)
                                If vParam.SqlDbType = SqlDbType.Int Then
                                    vParam.Value = 0
                                ElseIf vParam.SqlDbType = SqlDbType.SmallInt Then
                                    vParam.Value = 0
                                ElseIf vParam.SqlDbType = SqlDbType.NVarChar Then
                                    vParam.Value = ""
                                End If
                            End If
                        Next

                        For Each vParam As SqlParameter In vComandoInsert.Parameters
                            If vParam.ParameterName <> "@RETURN_VALUE" Then
                                vParam.SourceColumn = vParam.ParameterName.Substring(1)
                            End If
                        Next

                        For Each vParam As SqlParameter In vComandoUpdate.Parameters
                            If vParam.ParameterName <> "@RETURN_VALUE" Then
                                vParam.SourceColumn = vParam.ParameterName.Substring(1)
                            End If
                        Next

                        Dim adapter As SqlDataAdapter
                        ' The adapter ties the three procedures together: Fill uses the select,
                        ' Update sends added rows to the insert and modified rows to the update.
                        adapter = New SqlDataAdapter(vComandoSelect)
                        adapter.InsertCommand = vComandoInsert
                        adapter.UpdateCommand = vComandoUpdate

                        'Apro il dataset di lavoro
                        Dim ds As DataTable
                        ds = New DataTable(vNomeOggetto)
                        ' Fill gives the table its columns and current rows, which are unchanged
                        ' and therefore not sent again by Update.
                        adapter.Fill(ds)

                        ' Rows read from the XML become pending changes, so Update below writes
                        ' them through the procedures.
                        ds.ReadXml(vFile)
                        Try
                            ' A failing Update is shown and the loop goes on to the next file, so
                            ' one bad data file does not stop the rest.
                            adapter.Update(ds)
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
                        End Try
                        adapter.Dispose()

                        RaiseEvent CreaOggettoDB("Insert", vFile, CType(vFile.Substring(4, 3), Integer))
                        ' Set after the file is handled, including when Update failed, so a later
                        ' file with the same prefix is still skipped.
                        vVersioneOld = CType(vFile.Substring(4, 4), Short)

                    End If
                End If
            Next
            RaiseEvent CreaOggettoDB("Insert", "Fine", 0)
            vRisultato = True
            vComandoSelect.Dispose()
            vComandoInsert.Dispose()
            vComandoUpdate.Dispose()
            mConnessione.Close()
        Catch vEx As SqlException
            MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
        Catch vEx As Exception
            MessageBox.Show(vEx.Message, My.Application.Info.ProductName)
        Finally
            mConnessione.Close()
        End Try

        Return vRisultato
    End Function

    ''' <summary>
    ''' Reads a table's field list through spxm_TrovaCampiTabella and hands it back in
    ''' vCampiTabella; the return value tells whether every row was read.
    ''' </summary>
    Public Shared Function TrovaCampiTabella(ByVal vCN As SqlConnection, ByVal vNomeTabella As String, ByRef vCampiTabella As List(Of CampoTabella)) As Boolean
        Dim risultato = False
        Dim sCommand As New cStored("spxm_TrovaCampiTabella", vCN)
        sCommand.Parametri("@NomeTabella").Value = vNomeTabella

        Dim campiTabella As New List(Of CampoTabella)
        Try
            Dim dt As DataTable = sCommand.LeggeTabella
            For Each row As DataRow In dt.Rows
                ' A non-zero IdOggettoDefault selects the constructor that also carries the
                ' default value; the other rows use the shorter one.
                If Convert.ToInt32(row("IdOggettoDefault")) <> 0 Then
                    campiTabella.Add(New CampoTabella(Convert.ToString(row("NomeCampo")),
                                                      TipoCampo(Convert.ToInt32(row("IdTipo"))),
                                                      Convert.ToBoolean(row("ChiavePrimaria")),
                                                      Convert.ToInt16(row("Lunghezza")),
                                                      CByte(row("Precisione")),
                                                      CByte(row("Decimali")),
                                                      True,
                                                      Convert.ToString(row("ValoreDefault"))))
                Else
                    campiTabella.Add(New CampoTabella(Convert.ToString(row("NomeCampo")),
                                                      TipoCampo(Convert.ToInt32(row("IdTipo"))),
                                                      Convert.ToBoolean(row("ChiavePrimaria")),
                                                      Convert.ToInt16(row("Lunghezza")),
                                                      CByte(row("Precisione")),
                                                      CByte(row("Decimali"))))
                End If

            Next
            risultato = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        End Try
        ' Assigned even after an exception, so the caller gets the fields read before the failure
        ' together with False.
        vCampiTabella = campiTabella

        Return risultato
    End Function

    ''' <summary>
    ''' Maps integer type ids to SqlDbType; 106 and 108 both give Decimal. An id not listed leaves
    ''' tipo at the enum's default value, which is BigInt.
    ''' </summary>
    Public Shared Function TipoCampo(ByVal vTipo As Integer) As SqlDbType
        Dim tipo As SqlDbType
        Select Case vTipo
            Case 127 : tipo = SqlDbType.BigInt
            Case 173 : tipo = SqlDbType.Binary
            Case 104 : tipo = SqlDbType.Bit
            Case 175 : tipo = SqlDbType.Char
            Case 61 : tipo = SqlDbType.DateTime
            Case 106 : tipo = SqlDbType.Decimal
            Case 62 : tipo = SqlDbType.Float
            Case 34 : tipo = SqlDbType.Image
            Case 56 : tipo = SqlDbType.Int
            Case 60 : tipo = SqlDbType.Money
            Case 239 : tipo = SqlDbType.NChar
            Case 99 : tipo = SqlDbType.NText
            Case 108 : tipo = SqlDbType.Decimal
            Case 231 : tipo = SqlDbType.NVarChar
            Case 59 : tipo = SqlDbType.Real
            Case 58 : tipo = SqlDbType.SmallDateTime
            Case 52 : tipo = SqlDbType.SmallInt
            Case 122 : tipo = SqlDbType.SmallMoney
            Case 35 : tipo = SqlDbType.Text
            Case 189 : tipo = SqlDbType.Timestamp
            Case 48 : tipo = SqlDbType.TinyInt
            Case 36 : tipo = SqlDbType.UniqueIdentifier
            Case 165 : tipo = SqlDbType.VarBinary
            Case 167 : tipo = SqlDbType.VarChar
            Case 241 : tipo = SqlDbType.Xml
        End Select
        Return tipo
    End Function

    ''' <summary>
    ''' Opens and closes a separate connection just to test the string; pMessaggio decides whether a
    ''' failure is reported through Funzioni.Errore or only returned as False.
    ''' </summary>
    Public Shared Function VerificaConnessione(ByVal pConnessione As String, ByVal pMessaggio As Boolean) As Boolean
        Try
            Using cn As New SqlConnection(pConnessione)
                cn.Open()
                cn.Close()
            End Using
            Return True
        Catch ex As Exception
            If (pMessaggio) Then Funzioni.Errore(ex, MethodBase.GetCurrentMethod)
            Return False
        End Try
    End Function

    Private Sub LeggeVersione()
        Dim vValore As String = ""

        mVersioneSQL = 0

        'Cerco di capire la versione di SQL
        If ExecuteScalar("SELECT @@VERSION", vValore) Then
            ' Checks "9.00" before "8.00" and "10.00"; a text matching none of them, or a failed
            ' query, leaves 0. A match at position 0 does not count, because the test is > 0.
            If vValore.IndexOf("9.00") > 0 Then
                mVersioneSQL = 2005
            ElseIf vValore.IndexOf("8.00") > 0 Then
                mVersioneSQL = 2000
            ElseIf vValore.IndexOf("10.00") > 0 Then
                mVersioneSQL = 2008
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same parsing as the instance version, for any connection, restoring that connection's
    ''' previous state.
    ''' </summary>
    Public Shared Function LeggeVersione(ByVal vCN As SqlConnection) As Integer
        Dim vVersione = ""
        Dim vVersioneSQL As Integer

        Dim vValore As Object : vValore = Nothing
        Dim vComando As New SqlCommand("SELECT @@VERSION", vCN)
        Dim vStatoConnessione As ConnectionState
        Try
            vStatoConnessione = vCN.State
            If vCN.State = ConnectionState.Closed Then vCN.Open()
            vValore = vComando.ExecuteScalar
        Catch ex As Exception
            Funzioni.Errore(ex, MethodBase.GetCurrentMethod)
        Finally
            ' The state was captured before opening, so a connection the caller passed in open
            ' stays open.
            If vStatoConnessione = ConnectionState.Closed Then vCN.Close()
        End Try

        'Cerco di capire la versione di SQL
        vVersioneSQL = 0
        If Not vValore Is Nothing Then
            vVersione = Convert.ToString(vValore)
            If vVersione.IndexOf("9.00") > 0 Then
                vVersioneSQL = 2005
            ElseIf vVersione.IndexOf("8.00") > 0 Then
                vVersioneSQL = 2000
            ElseIf vVersione.IndexOf("10.00") > 0 Then
                vVersioneSQL = 2008
            End If
        End If

        Return vVersioneSQL
    End Function

    ''' <summary>
    ''' Runs a procedure with the caller's parameters and returns its first row, or a new empty row
    ''' of the result table when nothing came back; after an error that row has no columns.
    ''' </summary>
    Public Function LeggeRecord(ByVal NomeStored As String, ByVal aPar() As SqlParameter) As DataRow
        Dim dts As New DataTable(NomeStored)
        Try
            If mConnessione.State = ConnectionState.Closed Then mConnessione.Open()
            Dim comando As New SqlClient.SqlCommand
            comando.Connection = mConnessione
            comando.CommandType = CommandType.StoredProcedure
            comando.CommandText = NomeStored
            ' A SqlParameter can belong to only one command's collection, so the array must not
            ' already be attached to another command.
            comando.Parameters.AddRange(aPar)
            Dim adp As New SqlClient.SqlDataAdapter(comando)
            adp.Fill(dts)
        Catch sEx As SqlException
            MessageBox.Show(sEx.Message, My.Application.Info.ProductName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Finally
            mConnessione.Close()
        End Try
        ' NewRow returns a row detached from the table, so changing it does not add it to dts.
        If (dts.Rows.Count > 0) Then Return dts.Rows(0) Else Return dts.NewRow
    End Function

    ''' <summary>
    ''' Reads through a procedure named "sp" + NomeTabella + "Sel", without the spxm_ prefix used by
    ''' CaricaDati, and returns an empty table on error.
    ''' </summary>
    Public Function LeggeTabella(ByVal NomeTabella As String) As DataTable
        Dim dts As New DataTable(NomeTabella)
        Try
            If mConnessione.State = ConnectionState.Closed Then mConnessione.Open()

            Dim comando As New SqlClient.SqlCommand
            comando.Connection = mConnessione
            comando.CommandType = CommandType.StoredProcedure
            comando.CommandText = "sp" & NomeTabella & "Sel"

            ' DeriveParameters needs the connection opened just above; the loop then fills Int,
            ' SmallInt, VarChar and NVarChar parameters with 0 or "" so the procedure can run
            ' without arguments.
            SqlCommandBuilder.DeriveParameters(comando)
            'Faccio il giro dei parametri e li valorizzo a standard
            For Each vPar As SqlClient.SqlParameter In comando.Parameters
                If vPar.ParameterName <> "@RETURN_VALUE" Then
                    vPar.SourceColumn = vPar.ParameterName.Substring(1)
                    If vPar.SqlDbType = SqlDbType.Int Then
                        vPar.Value = 0
                    ElseIf vPar.SqlDbType = SqlDbType.SmallInt Then
                        vPar.Value = 0
                    ElseIf vPar.SqlDbType = SqlDbType.VarChar Then
                        vPar.Value = ""
                    ElseIf vPar.SqlDbType = SqlDbType.NVarChar Then
                        vPar.Value = ""
                    End If
                End If
            Next
            Dim adp As New SqlClient.SqlDataAdapter(comando)
            adp.Fill(dts)
        Catch sEx As SqlException
            MessageBox.Show(sEx.Message, My.Application.Info.ProductName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Finally
            mConnessione.Close()
        End Try
        Return dts
    End Function

    ''' <summary>
    ''' Returns True unless an exception occurred; the row count of the procedure is not checked.
    ''' </summary>
    Public Function SalvaRecord(ByVal NomeStored As String, ByVal aPar() As SqlParameter) As Boolean
        Dim conferma As Boolean = True
        Try
            If mConnessione.State = ConnectionState.Closed Then mConnessione.Open()
            Dim comando As New SqlClient.SqlCommand
            comando.Connection = mConnessione
            comando.CommandType = CommandType.StoredProcedure
            comando.CommandText = NomeStored
            comando.Parameters.AddRange(aPar)
            comando.ExecuteNonQuery()
        Catch sEx As SqlException
            MessageBox.Show(sEx.Message, My.Application.Info.ProductName)
            conferma = False
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
            conferma = False
        Finally
            mConnessione.Close()
        End Try
        Return conferma
    End Function

    ''' <summary>
    ''' Builds "SELECT NomeCampo FROM NomeTabella WHERE ClausolaWhere" as text; e.g. ("T", "C", "Id
    ''' = 5") gives "SELECT C FROM T WHERE Id = 5". The four overloads that follow differ only in
    ''' the type of Valore and its default.
    ''' </summary>
    Public Function LeggiCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String, ByRef Valore As DateTime) As Boolean
        Dim vRisultato As Boolean = True
        Dim vComando As New StringBuilder(500)
        vComando.Append("SELECT " & NomeCampo)
        vComando.Append(" FROM " & NomeTabella)
        vComando.Append(" WHERE " & ClausolaWhere)
        If Not ExecuteScalar(vComando.ToString, Valore) Then
            ' "01/01/1900" gives the same date whether the culture reads day or month first, so
            ' the fallback is stable under either order.
            Valore = DateTime.Parse("01/01/1900")
            vRisultato = False
        End If
        Return vRisultato
    End Function

    Public Function LeggiCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String, ByRef Valore As Short) As Boolean
        Dim vRisultato As Boolean = True
        Dim vComando As New StringBuilder(500)
        vComando.Append("SELECT " & NomeCampo)
        vComando.Append(" FROM " & NomeTabella)
        vComando.Append(" WHERE " & ClausolaWhere)
        If Not ExecuteScalar(vComando.ToString, Valore) Then
            Valore = 0
            vRisultato = False
        End If
        Return vRisultato
    End Function

    Public Function LeggiCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String, ByRef Valore As Decimal) As Boolean
        Dim vRisultato As Boolean = True
        Dim vComando As New StringBuilder(500)
        vComando.Append("SELECT " & NomeCampo)
        vComando.Append(" FROM " & NomeTabella)
        vComando.Append(" WHERE " & ClausolaWhere)
        If Not ExecuteScalar(vComando.ToString, Valore) Then
            Valore = 0
            vRisultato = False
        End If
        Return vRisultato
    End Function

    Public Function LeggiCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String, ByRef Valore As String) As Boolean
        Dim vRisultato As Boolean = True
        Dim vComando As New StringBuilder(500)
        vComando.Append("SELECT " & NomeCampo)
        vComando.Append(" FROM " & NomeTabella)
        vComando.Append(" WHERE " & ClausolaWhere)
        If Not ExecuteScalar(vComando.ToString, Valore) Then
            Valore = ""
            vRisultato = False
        End If
        Return vRisultato
    End Function

    Public Function LeggiCampoTabella(ByVal NomeTabella As String, ByVal NomeCampo As String, ByVal ClausolaWhere As String, ByRef Valore As Integer) As Boolean
        Dim vRisultato As Boolean = True
        Dim vComando As New StringBuilder(500)
        vComando.Append("SELECT " & NomeCampo)
        vComando.Append(" FROM " & NomeTabella)
        vComando.Append(" WHERE " & ClausolaWhere)

        If Not ExecuteScalar(vComando.ToString, Valore) Then
            Valore = 0
            vRisultato = False
        End If
        Return vRisultato
    End Function

    ''' <summary>
    ''' Typed wrappers like this one call the Object overload and report False for both a failed
    ''' query and a DBNull result, setting a default in either case.
    ''' </summary>
    Public Function ExecuteScalar(ByVal ComandoSQL As String, ByRef Valore As String) As Boolean
        Dim v As Object = Nothing
        If ExecuteScalar(ComandoSQL, v) Then
            If TypeOf v Is System.DBNull Then
                Valore = ""
                Return False
            Else
                ' A query returning no row gives Nothing, not DBNull, so it comes here and returns
                ' True; CStr(Nothing) yields Nothing rather than "".
                Valore = CStr(v)
                Return True
            End If
        Else
            Valore = ""
            Return False
        End If
    End Function

    Public Function ExecuteScalar(ByVal ComandoSQL As String, ByRef Valore As Integer) As Boolean
        Dim v As Object = Nothing
        If ExecuteScalar(ComandoSQL, v) Then
            If TypeOf v Is System.DBNull Then
                Valore = 0
                Return False
            Else
                ' With no row, CInt(Nothing) gives 0 and the method still returns True, so 0 with
                ' True can mean either a real 0 or no row.
                Valore = CInt(v)
                Return True
            End If
        Else
            Valore = 0
            Return False
        End If
    End Function

    Public Function ExecuteScalar(ByVal ComandoSQL As String, ByRef Valore As DateTime) As Boolean
        Dim v As Object = Nothing
        If ExecuteScalar(ComandoSQL, v) Then
            If TypeOf v Is System.DBNull Then
                ' The same culture-neutral default date as LeggiCampoTabella uses.
                Valore = DateTime.Parse("01/01/1900")
                Return False
            Else
                Valore = Convert.ToDateTime(v)
                Return True
            End If
        Else
            Valore = DateTime.Parse("01/01/1900")
            Return False
        End If
    End Function

    Public Function ExecuteScalar(ByVal ComandoSQL As String, ByRef Valore As Short) As Boolean
        Dim v As Object = Nothing
        If ExecuteScalar(ComandoSQL, v) Then
            If TypeOf v Is System.DBNull Then
                Valore = 0
                Return False
            Else
                Valore = CShort(v)
                Return True
            End If
        Else
            Valore = 0
            Return False
        End If
    End Function

    Public Function ExecuteScalar(ByVal ComandoSQL As String, ByRef Valore As Decimal) As Boolean
        Dim v As Object = Nothing
        If ExecuteScalar(ComandoSQL, v) Then
            If TypeOf v Is System.DBNull Then
                Valore = 0
                Return False
            Else
                Valore = CDec(v)
                Return True
            End If
        Else
            Valore = 0
            Return False
        End If
    End Function

    ''' <summary>
    ''' Same as the String version but for a prepared command, which is given this class's
    ''' connection by the overload below.
    ''' </summary>
    Public Function ExecuteScalar(ByVal ComandoSQL As SqlCommand, ByRef Valore As Decimal) As Boolean
        Dim v As Object = Nothing
        If ExecuteScalar(ComandoSQL, v) Then
            If TypeOf v Is System.DBNull Then
                Valore = 0
                Return False
            Else
                Valore = CDec(v)
                Return True
            End If
        Else
            Valore = 0
            Return False
        End If
    End Function

    ''' <summary>
    ''' The command's own connection is overwritten with mConnessione, so callers can build commands
    ''' without one, as TabellaTemporanea does.
    ''' </summary>
    Public Function ExecuteScalar(ByVal ComandoSQL As SqlCommand, ByRef Valore As Object) As Boolean
        Dim vStatoConnessione As ConnectionState

        With ComandoSQL
            .Connection = mConnessione

            ExecuteScalar = False
            Try
                ' The state is saved before opening so Finally closes only a connection this call
                ' opened; a caller's open connection, and any transaction on it, is left open.
                vStatoConnessione = mConnessione.State
                If mConnessione.State = ConnectionState.Closed Then mConnessione.Open()
                Valore = .ExecuteScalar()
                ExecuteScalar = True
            Catch ex As Exception
                Funzioni.Errore(ex, MethodBase.GetCurrentMethod)
            Finally
                If vStatoConnessione = ConnectionState.Closed Then mConnessione.Close()
            End Try
        End With
    End Function

    ''' <summary>
    ''' Core of the String overloads: errors are reported through Funzioni and only False comes
    ''' back, with Valore unchanged.
    ''' </summary>
    Public Function ExecuteScalar(ByVal ComandoSQL As String, ByRef Valore As Object) As Boolean
        Dim textBox As String
        Dim sqlComm As New SqlCommand(ComandoSQL, mConnessione)
        Dim vStatoConnessione As ConnectionState
        ExecuteScalar = False
        Try
            vStatoConnessione = mConnessione.State
            If mConnessione.State = ConnectionState.Closed Then mConnessione.Open()
            Valore = sqlComm.ExecuteScalar()
            ExecuteScalar = True
        Catch ex As Exception
            ' On error the connection string is shown to the user through Funzioni.Messaggio
            ' before the error itself.
            textBox = mConnessione.ConnectionString
            Funzioni.Messaggio(textBox, "Connessione")
            Funzioni.Errore(ex, MethodBase.GetCurrentMethod)
        Finally
            If vStatoConnessione = ConnectionState.Closed Then mConnessione.Close()
        End Try
    End Function

    ''' <summary>
    ''' Returns the rows affected, or -111 after an error, a value ExecuteNonQuery itself does not
    ''' return.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal ComandoSQL As SqlCommand) As Integer
        ComandoSQL.Connection = mConnessione
        Dim vValore As Integer : vValore = 0
        Dim vStatoConnessione As ConnectionState
        Try
            vStatoConnessione = mConnessione.State
            If mConnessione.State = ConnectionState.Closed Then mConnessione.Open()
            vValore = ComandoSQL.ExecuteNonQuery()
        Catch ex As Exception
            Funzioni.Errore(ex, MethodBase.GetCurrentMethod)
            vValore = -111
        Finally
            If vStatoConnessione = ConnectionState.Closed Then mConnessione.Close()
        End Try
        Return vValore
    End Function

    ''' <summary>
    ''' Same contract as the SqlCommand overload, with the text run on mConnessione.
    ''' </summary>
    Public Function ExecuteNonQuery(ByVal ComandoSQL As String) As Integer
        Dim vRisultato As Integer : vRisultato = 0
        Dim comando As New SqlClient.SqlCommand(ComandoSQL, mConnessione)
        Dim vStatoConnessione As ConnectionState
        Try
            vStatoConnessione = mConnessione.State
            If mConnessione.State = ConnectionState.Closed Then mConnessione.Open()
            vRisultato = comando.ExecuteNonQuery()
        Catch ex As Exception
            Funzioni.Errore(ex, MethodBase.GetCurrentMethod)
            vRisultato = -111
        Finally
            If vStatoConnessione = ConnectionState.Closed Then mConnessione.Close()
        End Try
        Return vRisultato
    End Function

    ''' <summary>
    ''' Gets a new instance number for a work table: the counter for NomeTabella in ordertbl is
    ''' raised and read in one batch, and any rows left under that number are deleted. Example:
    ''' counter 3 becomes 4, 4 is returned and rows with instid = 4 are removed.
    ''' </summary>
    Public Function TabellaTemporanea(ByVal NomeTabella As String) As Integer
        Dim vComando As New StringBuilder(500)
        Dim vRisultato As Integer : vRisultato = 0

        'Salva il progressivo di inserimento
        vComando.Append("UPDATE ordertbl ")
        vComando.Append("SET ot_instid = ot_instid + 1 ")
        vComando.Append("WHERE ot_nometab = @NomeTabella;")
        vComando.Append("SELECT ot_instid ")
        vComando.Append("FROM ordertbl ")
        vComando.Append("WHERE ot_nometab = @NomeTabella")

        Dim vSqlComando As New SqlCommand(vComando.ToString)
        ' Nothing becomes "", so the parameter always has a value to send.
        vSqlComando.Parameters.AddWithValue("@NomeTabella", If(NomeTabella, ""))
        Dim vValore As Object = Nothing
        ' With no ordertbl row for the table the SELECT returns no row, ExecuteScalar gives
        ' Nothing, which is not DBNull, and CInt(Nothing) is 0; the result is then 0 and nothing
        ' is deleted.
        If ExecuteScalar(vSqlComando, vValore) AndAlso Not TypeOf vValore Is System.DBNull Then
            vRisultato = CInt(vValore)
        Else
            vRisultato = 0
        End If

        ' Only positive numbers trigger the purge, so 0 always means no instance was reserved.
        If (vRisultato > 0) Then SvuotaTabellaTemporanea(NomeTabella, vRisultato)

        Return vRisultato
    End Function

    ''' <summary>
    ''' Releases an instance from TabellaTemporanea: its rows are deleted first, then the counter
    ''' goes back down.
    ''' </summary>
    Public Sub TabellaTemporaneaChiudi(ByVal NomeTabella As String, ByVal instid As Integer)
        SvuotaTabellaTemporanea(NomeTabella, instid)

        Dim vComando As New StringBuilder(500)

        'Salva il progressivo di inserimento
        vComando.Append("UPDATE ordertbl ")
        vComando.Append("SET ot_instid = ot_instid - 1 ")
        ' The counter is lowered only while it still equals instid; if another caller has since
        ' taken 5, closing 4 leaves the counter at 5.
        vComando.Append("WHERE ot_nometab = @NomeTabella AND ot_instid = " & instid)

        Dim vSqlComando As New SqlCommand(vComando.ToString)
        vSqlComando.Parameters.AddWithValue("@NomeTabella", If(NomeTabella, ""))
        Dim vValore As Object = Nothing
        ' ExecuteScalar is used only to run the update; its result and return value are ignored.
        ExecuteScalar(vSqlComando, vValore)
    End Sub

    ''' <summary>
    ''' The table must have an instid column; the name and number are concatenated into the DELETE
    ''' text.
    ''' </summary>
    Public Sub SvuotaTabellaTemporanea(ByVal NomeTabella As String, ByVal instid As Integer)
        Dim vComando As New StringBuilder(500)

        vComando.Append("DELETE FROM " & NomeTabella)
        vComando.Append(" WHERE instid = " & instid.ToString)

        ' Errors are reported by ExecuteNonQuery and not passed back, since this is a Sub.
        ExecuteNonQuery(vComando.ToString)
    End Sub
#End Region
End Class
