''' <summary>
''' Finds where an external management installation keeps its Arcproc database and its Office and
''' report folders, and reads its company list. The constructor runs LeggiRegistro, which tries each
''' .cfg file in the given folder, whose content is the SQL connection string. It then tries
''' registry keys under the local machine and the current user, and finally the connection string
''' passed in. Each later source is consulted only while the installation type is still
''' NonIstallato. ElencoAziende fills dtAziende from Arcproc, through Jet OLE DB when no connection
''' string was found and through SQL Server otherwise. The Azienda setter looks codes up in that
''' table, so ElencoAziende must run first.
''' </summary>
Public Class cBusiness

    ''' <summary>
    ''' Connections are kept as fields; each ElencoAziende call replaces them and closes them in its
    ''' Finally block.
    ''' </summary>
    Dim cnAccess As OleDb.OleDbConnection
    Dim cnSql As SqlClient.SqlConnection
    Private mdtAziende As DataTable
    ''' <summary>
    ''' Starts as NonIstallato and ends as Macchina, Utente or NonIstallato, depending on which
    ''' source LeggiRegistro could use.
    ''' </summary>
    Private mTipoInstallazione As eTipoInstallazione
    Private mConnessioneArcproc As String
    Private mCartellaBus As String
    Private mCartellaOffice As String
    Private mCartellaReport As String

    Private mAzienda As String
    Private mAziendaNome As String
    Private mAziendaConnessione As String

    Public ReadOnly Property dtAziende As DataTable
        Get
            ' Nothing until ElencoAziende has run.
            dtAziende = mdtAziende
        End Get
    End Property
    Public ReadOnly Property TipoInstallazione As eTipoInstallazione
        Get
            Return mTipoInstallazione
        End Get
    End Property

    Public ReadOnly Property ConnessioneArcproc() As String
        Get
            Return mConnessioneArcproc
        End Get
    End Property
    Public ReadOnly Property CartellaBus() As String
        Get
            Return mCartellaBus
        End Get
    End Property
    Public ReadOnly Property CartellaOffice() As String
        Get
            Return mCartellaOffice
        End Get
    End Property
    Public ReadOnly Property CartellaReport() As String
        Get
            Return mCartellaReport
        End Get
    End Property

    Public Property Azienda() As String
        Get
            Return mAzienda
        End Get
        Set(value As String)
            Dim dr() As DataRow
            mAzienda = value
            ' The code is quoted for DataTable.Select by doubling single quotes, so O'Neil becomes
            ' 'O''Neil'. An unknown code leaves dr empty, and dr(0) throws after mAzienda has
            ' already changed.
            dr = dtAziende.Select("AzCodaz='" & Replace(mAzienda, "'", "''") & "'")

            mAziendaNome = dr(0).Item("AzDescr")
            mAziendaConnessione = dr(0).Item("az_adoconnect")
        End Set
    End Property
    Public Property AziendaNome() As String
        Get
            Return mAziendaNome
        End Get
        Set(value As String)
            mAziendaNome = value
        End Set
    End Property
    Public Property AziendaConnessione() As String
        Get
            Return mAziendaConnessione
        End Get
        Set(value As String)
            mAziendaConnessione = value
        End Set
    End Property


    Public Sub New(vCartellaBusCFG As String, vConnessioneARCPROC As String)
        'Leggo le informazioni presenti sul Registro per ritrovare la cartella installata del Sistema Business
        mTipoInstallazione = eTipoInstallazione.NonIstallato
        LeggiRegistro(vCartellaBusCFG, vConnessioneARCPROC)
    End Sub

    Public Function ElencoAziende() As Boolean
        Dim cmd As OleDb.OleDbCommand
        Dim da As OleDb.OleDbDataAdapter
        Dim scmd As SqlClient.SqlCommand
        Dim sda As SqlClient.SqlDataAdapter

        ' Stays False unless the query runs and returns at least one row; errors are shown in a
        ' message box instead of being thrown.
        ElencoAziende = False

        If mConnessioneArcproc = "" Then
            ' An empty connection string means Arcproc is the Access file Arcproc.mdb in the
            ' installation folder.
            cnAccess = New OleDb.OleDbConnection("Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & IO.Path.Combine(mCartellaBus, "Arcproc.mdb"))
            ' The null replacement is written for each dialect (iif/isnull in Jet, ISNULL in SQL
            ' Server), so both branches give az_adoconnect as an empty string instead of DBNull,
            ' which the Azienda setter relies on.
            cmd = New OleDb.OleDbCommand("SELECT AzCodaz, AzDescr, iif(isnull(az_adoconnect), '', az_adoconnect) AS az_adoconnect FROM aziende", cnAccess)
            da = New OleDb.OleDbDataAdapter(cmd)
            ' A new table is created on each call, so a failed call leaves dtAziende as the new,
            ' possibly empty table rather than the previous list.
            mdtAziende = New DataTable("aziende")

            Try
                cnAccess.Open()
                da.Fill(mdtAziende)

                If mdtAziende.Rows.Count > 0 Then
                    ElencoAziende = True
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                cnAccess.Close()
            End Try
        Else
            cnSql = New SqlClient.SqlConnection(mConnessioneArcproc)
            scmd = New SqlClient.SqlCommand("SELECT AzCodaz, AzDescr, ISNULL(az_adoconnect, '') AS az_adoconnect FROM aziende", cnSql)
            sda = New SqlClient.SqlDataAdapter(scmd)
            mdtAziende = New DataTable("aziende")

            Try
                cnSql.Open()
                sda.Fill(mdtAziende)

                If mdtAziende.Rows.Count > 0 Then
                    ElencoAziende = True
                End If
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                cnSql.Close()
            End Try
        End If


    End Function

    Private Sub LeggiDatiAzienda()

    End Sub

    Private Sub LeggiRegistro(vCartellaBusCFG As String, vConnessioneARCPROC As String)
        Dim Chiave As Microsoft.Win32.RegistryKey = Nothing
        Dim HKEY_LOCAL_MACHINE As Microsoft.Win32.RegistryKey = My.Computer.Registry.LocalMachine
        Dim HKEY_CURRENT_USER As Microsoft.Win32.RegistryKey = My.Computer.Registry.CurrentUser

        Dim CartellaCFG As String


        ' GetFiles throws out of the constructor if vCartellaBusCFG is empty or missing. Each .cfg
        ' file overwrites the values set by the previous one, so only the last file's outcome
        ' decides.
        For Each CartellaCFG In IO.Directory.GetFiles(vCartellaBusCFG, "*.cfg")
            'apro il file cfg per leggere la connessione all'Arcproc
            Dim riga As String = My.Computer.FileSystem.ReadAllText(CartellaCFG)

            'Imposto la connessione Arcproc
            mConnessioneArcproc = riga
            mCartellaBus = vCartellaBusCFG
            ' Macchina is assumed before the connection is tried; the Catch below reverts to
            ' NonIstallato when opening or querying fails.
            mTipoInstallazione = eTipoInstallazione.Macchina

            Try
                'Leggo le cartelle Office e report dalla tabella Regedit di Arcproc
                Using con As New SqlClient.SqlConnection(mConnessioneArcproc)
                    con.Open()
                    Dim cmd As SqlClient.SqlCommand = con.CreateCommand
                    cmd.CommandText = "SELECT re_valprop FROM regedit WHERE re_nomprop = 'OfficeDir'"
                    cmd.CommandType = CommandType.Text

                    ' When no regedit row matches, ExecuteScalar returns Nothing and the folder
                    ' stays Nothing.
                    mCartellaOffice = cmd.ExecuteScalar

                    cmd.CommandText = "SELECT re_valprop FROM regedit WHERE re_nomprop = 'RptDir'"
                    cmd.CommandType = CommandType.Text

                    mCartellaReport = cmd.ExecuteScalar
                End Using
            Catch ex As Exception
                mTipoInstallazione = eTipoInstallazione.NonIstallato
            End Try
        Next

        ' The registry is consulted only when no .cfg file led to a working connection.
        If mTipoInstallazione = eTipoInstallazione.NonIstallato Then
            'Strumenti/Opzioni/Generale/ "Impostazioni del Registro di Sistema"
            Chiave = HKEY_LOCAL_MACHINE.OpenSubKey("SOFTWARE\NTS\BUSINESS")
            If Chiave Is Nothing Then
                mTipoInstallazione = eTipoInstallazione.Utente
            Else
                Dim InstallazioneSistema As Object = Chiave.GetValue("SystemInst")
                If InstallazioneSistema Is Nothing Then
                    mTipoInstallazione = eTipoInstallazione.Utente
                Else
                    ' A SystemInst value of 0 selects per-user settings; any other number selects
                    ' per-machine settings, read from the nested subkey.
                    If CInt(InstallazioneSistema) = 0 Then
                        mTipoInstallazione = eTipoInstallazione.Utente
                    Else
                        mTipoInstallazione = eTipoInstallazione.Macchina
                        Dim ChiavePadre As Microsoft.Win32.RegistryKey = Chiave
                        Chiave = ChiavePadre.OpenSubKey("BUSINESS")
                        ' The parent key is closed as soon as the child key has been opened from
                        ' it.
                        ChiavePadre.Close()
                    End If
                End If
            End If
            If mTipoInstallazione = eTipoInstallazione.Utente Then
                ' Any key opened above is closed before switching to the current-user hive.
                If Chiave IsNot Nothing Then Chiave.Close()
                Chiave = HKEY_CURRENT_USER.OpenSubKey("SOFTWARE\VB AND VBA PROGRAM SETTINGS\BUSINESS\BUSINESS")
                If Chiave Is Nothing Then
                    mTipoInstallazione = eTipoInstallazione.NonIstallato
                End If
            End If
            If mTipoInstallazione <> eTipoInstallazione.NonIstallato Then
                ' Values come back as Object and are converted to String; a missing value gives
                ' Nothing.
                mCartellaBus = Chiave.GetValue("Dir")
                mCartellaOffice = Chiave.GetValue("OfficeDir")
                mCartellaReport = Chiave.GetValue("RptDir")
                mConnessioneArcproc = Chiave.GetValue("PrcAdoConnect")
            End If
            If Chiave IsNot Nothing Then Chiave.Close()
        End If

        'Se il Business non è installato, e vConnessioneARCPROC > "", imposto la connessione Arcproc con il parametro vConnessioneARCPROC
        If mTipoInstallazione = eTipoInstallazione.NonIstallato AndAlso vConnessioneARCPROC > "" Then
            mConnessioneArcproc = vConnessioneARCPROC
            ' The folder argument becomes the installation folder, although ElencoAziende does not
            ' use it when the connection string is non-empty.
            mCartellaBus = vCartellaBusCFG
            mTipoInstallazione = eTipoInstallazione.Macchina

            Try
                'Leggo le cartelle Office e report dalla tabella Regedit di Arcproc
                Using con As New SqlClient.SqlConnection(mConnessioneArcproc)
                    con.Open()
                    Dim cmd As SqlClient.SqlCommand = con.CreateCommand
                    cmd.CommandText = "SELECT re_valprop FROM regedit WHERE re_nomprop = 'OfficeDir'"
                    cmd.CommandType = CommandType.Text

                    mCartellaOffice = cmd.ExecuteScalar

                    cmd.CommandText = "SELECT re_valprop FROM regedit WHERE re_nomprop = 'RptDir'"
                    cmd.CommandType = CommandType.Text

                    mCartellaReport = cmd.ExecuteScalar
                End Using
            Catch ex As Exception
                mTipoInstallazione = eTipoInstallazione.NonIstallato
            End Try
        End If


    End Sub

End Class
