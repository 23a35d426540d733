' Manages the records of one table for a company: Apri loads a DataSet through the data module,
' applies defaults and subscribes to column-change events, and Salva writes the table back after
' validating it. Init must run first, because it sets up oCldHhvi, the data module that every
' later call uses. After that, Apri must run before Nuovo, Ripristina, Salva or TestPreSalva,
' since it sets dsShared and strDittaCorrente. Column edits pass through BeforeColUpdate and
' AfterColUpdate. These call per-column handlers by name through reflection, and the handlers
' reject duplicate or unknown codes and fill the description columns. The bHasChanges flag is
' shared by all these paths and records whether unsaved edits exist.
Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD

Public Class CLE15HHVI
    Inherits CLE__BASE
    ' ***************************************************
    ' * Business Object per gestione vitigni
    ' *                   Tabelle : hhvi
    ' *          Funzioni chiamate: CLD15HHVI.vb
    ' *                             CLD__BASE.vb
    ' ***************************************************

    Public oCldHhvi As CLD15HHVI

#Region " Dichiarazioni Variabili Blocco Moduli "
    ' /**** Inizio Dichiarazioni modificabili da utente
    Private Moduli_P As Integer = 548
    ''' <summary>
    ''' Each of these six read-only properties only returns its private backing field. Those fields
    ''' are set by their initializers and never assigned anywhere else in this class, so the values
    ''' are fixed for every instance.
    ''' </summary>
    Public ReadOnly Property Moduli() As Integer
        Get
            Moduli = Moduli_P
        End Get
    End Property

    Private ModuliExt_P As Integer = 4096
    Public ReadOnly Property ModuliExt() As Integer
        Get
            ModuliExt = ModuliExt_P
        End Get
    End Property

    Private ModuliSup_P As Integer = 0
    Public ReadOnly Property ModuliSup() As Integer
        Get
            ModuliSup = ModuliSup_P
        End Get
    End Property

    Private ModuliSupExt_P As Integer = 0
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            ModuliSupExt = ModuliSupExt_P
        End Get
    End Property

    Private ModuliPtn_P As Integer = 0
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            ModuliPtn = ModuliPtn_P
        End Get
    End Property

    Private ModuliPtnExt_P As Integer = 0
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            ModuliPtnExt = ModuliPtnExt_P
        End Get
    End Property

    ' /**** Fine Dichiarazioni modificabili da utente

#End Region

    'INIZIALIZZAZIONE delle chiavi
    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        ' *--------------------------------------------------*
        ' * Carica chiave della tabella                      *
        ' *--------------------------------------------------*
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15HHVI" 'Sovrascrive Dal
        ' The data-layer name swap just above runs before MyBase.Init, so the base sees the
        ' specific name. With Option Strict Off, assigning ocldBase to oCldHhvi is converted at
        ' run time, and ocldBase must then hold a CLD15HHVI or an InvalidCastException is raised.
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)
        ' Inizializza modulo dati
        oCldHhvi = ocldBase
        oCldHhvi.Init(oApp)

        ' Returns True in every case; the Boolean returned by MyBase.Init is discarded.
        Return True
    End Function


    '************************************************************************
    ' Apre la tabella a partire dalla chiave passata
    '************************************************************************
    Public Overrides Function Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
        Dim res As Boolean = False
        Try
            ' The company is stored before anything else because SetDefaultValue, called below,
            ' copies it into the codditt default, and Salva later writes with it.
            strDittaCorrente = strDitta
            res = oCldHhvi.GetData(strDitta, ds)
            ' When GetData fails, the method returns before dsShared is replaced and before any
            ' handlers are attached.
            If Not res Then Return False

            ' Setta i default della tabella
            oCldHhvi.SetTableDefaultValueFromDB(strNomeTabella, ds)

            ' Inserisce qui   i  valori di default
            SetDefaultValue(ds)

            ' dsShared is the dataset that Nuovo, Ripristina, Salva, TestPreSalva and the column
            ' handlers all work on. The events are attached only after the defaults are set, so
            ' setting up defaults does not fire them.
            dsShared = ds

            ' Set degli eventi di cambiamento riga
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanging, AddressOf Me.BeforeColUpdate
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf Me.AfterColUpdate

            ' Only a value of "-1" switches the log fields to the BSMGHHVI names. With any other
            ' value, the fields set by SetDefaultValue stay in place: program "BS15HHVI" and
            ' object "tabhhvi".
            strActLog = oCldHhvi.GetSettingBus("BSMGHHVI", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
            If strActLog = " " AndAlso oApp.ScriviActlogD Then strActLog = "-1"
            If strActLog = "-1" Then
                strActLogProg = "BSMGHHVI"
                strActLogNomOggLog = strNomeTabella
                strActLogDesLog = oApp.Tr(Me, 128085961314492721, "Vitigni")
            End If
            ' Cleared after loading so that loading and setting defaults do not count as user
            ' edits.
            bHasChanges = False
            res = True
        Catch ex As Exception
            ' GestErrorCallThrow chooses whether the error is thrown as an NTSException or sent as
            ' an event. On the event path execution continues and res stays False. The same
            ' pattern recurs in the methods below.
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
        Return res
    End Function

    ''' <summary>
    ''' The new row receives the column DefaultValues set in SetDefaultValue, such as tb_obsoleto
    ''' "N" and codditt equal to the current company.
    ''' </summary>
    Public Overrides Sub Nuovo()
        Try
            ' Aggiunge nuova riga
            dsShared.Tables(strNomeTabella).Rows.Add(dsShared.Tables(strNomeTabella).NewRow)

            bHasChanges = True
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub


    '*********************************************************************
    ' cancella le modifiche effettuate su una riga
    '*********************************************************************
    Public Overrides Function Ripristina(ByVal nRow As Integer, ByVal strFilter As String) As Boolean
        Dim res As Boolean = False
        Try
            ' nRow indexes the rows returned by Select(strFilter), not the whole table. For
            ' example, if the filter matches two rows, nRow 1 rejects the changes on the second of
            ' them.
            dsShared.Tables(strNomeTabella).Select(strFilter)(nRow).RejectChanges()
            ' GetChanges returns Nothing when no row is still added, modified or deleted, so the
            ' flag stays True only while other rows still have pending edits.
            bHasChanges = Not dsShared.Tables(strNomeTabella).GetChanges() Is Nothing
            res = True
        Catch ex As Exception
        End Try
        ' Any exception, such as nRow being beyond the filtered rows, leaves res False and is not
        ' reported.
        Return res
    End Function

    '*********************************************************************
    ' Salva le modifiche effettuate
    '*********************************************************************
    Public Overrides Function Salva(ByVal bDelete As Boolean) As Boolean
        Dim bRes As Boolean = False
        Try
            ' Validation runs only when bDelete is False; with bDelete True the table is written
            ' without calling TestPreSalva.
            If Not bDelete AndAlso Not TestPreSalva() Then Return False

            ' Writes the whole table for the current company, passing the log program, object and
            ' description fields set by SetDefaultValue and Apri.
            bRes = oCldHhvi.ScriviTabellaSemplice(strDittaCorrente, strNomeTabella, dsShared.Tables(strNomeTabella), strActLogProg, strActLogNomOggLog, strActLogDesLog)

            ' The flag is cleared only on a successful write, so a failed save keeps the edits
            ' marked as pending.
            If bRes Then
                bHasChanges = False
            End If
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
        Return bRes
    End Function

    '*********************************************************************
    ' Setta i valori di default
    '*********************************************************************
    Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)
        Try

            ' These log fields are set here unconditionally, whatever the setting value is. Apri
            ' may replace them afterwards with the BSMGHHVI values.
            strActLog = ocldBase.GetSettingBus("BS15HHVI", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
            If strActLog = " " AndAlso oApp.ScriviActlogD Then strActLog = "-1"
            strActLogProg = "BS15HHVI"
            strActLogNomOggLog = "tabhhvi"
            strActLogDesLog = oApp.Tr(Me, 128058221185449287, "dati relativi ai vitigni")

            ' These defaults apply to rows created later with NewRow. The codditt default captures
            ' strDittaCorrente at this moment, which is why Apri stores the company before calling
            ' this method.
            ds.Tables("tabhhvi").Columns("tb_obsoleto").DefaultValue = "N"
            ds.Tables("tabhhvi").Columns("tb_deshhvi").DefaultValue = " "
            ds.Tables("tabhhvi").Columns("codditt").DefaultValue = strDittaCorrente
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    Public Overrides Function TestPreSalva() As Boolean

        Dim i As Integer = 0

        ' The result starts True, and each failed check sets it False while the loop continues.
        ' All rows and all three checks are therefore reported in one pass. For example, an added
        ' row with tb_codhhvi 0 and tb_codmaga 0 raises two messages, and the method returns
        ' False.
        TestPreSalva = True

        Try
            Dim rows() As DataRow

            ' controlla i dati prima del salvataggio
            rows = dsShared.Tables("tabhhvi").Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            For i = 0 To rows.Length - 1
                If rows(i)("tb_codhhvi").ToString = "0" Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791376087187597, "Inserire un codice vitigno compreso tra 1 e 9999")))
                    TestPreSalva = False
                End If
                If rows(i)("tb_codmaga").ToString = "0" Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087123298, "Inserire un codice magazzino compreso tra 1 e 9999")))
                    TestPreSalva = False
                End If
                If rows(i)("tb_codrmaf").ToString = "0" Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087197558, "Inserire un codice registro MAF compreso tra 1 e 9999")))
                    TestPreSalva = False
                End If
            Next
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
                ' Only the event path needs this explicit False; on the throw path the exception
                ' leaves the method.
                Return False
            End If

        End Try
    End Function

    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Dim strErrore As String = ""

        Try

            ' CheckCellaShort is applied to every column before any per-column handler runs. A
            ' failure is thrown and then handled by the Catch below.
            If Not CheckCellaShort(e, strErrore) Then
                Throw New NTSException(strErrore)
            End If

            Dim strFunzName As String
            Dim FunzObj As System.Reflection.MethodInfo

            ' The handler name is built from the lowercased column name. For example, a change to
            ' column "TB_CODMAGA" looks up "BeforeColUpdate_tb_codmaga". GetMethod without binding
            ' flags finds only public methods, and searches the runtime type, so a subclass can
            ' add handlers. Columns with no matching method simply skip this step.
            strFunzName = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
            FunzObj = Me.GetType.GetMethod(strFunzName)
            If Not FunzObj Is Nothing Then
                FunzObj.Invoke(Me, New Object() {sender, e})
            End If
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strFunzName As String
        Dim FunzObj As System.Reflection.MethodInfo

        Try
            ' strPrevCelValue holds uppercase column names, each followed by ";". When the changed
            ' column is listed, one occurrence is removed and the method exits, skipping the
            ' change flag, the event and the handler. For example, "TB_CODMAGA;XX_CODMAGA;"
            ' becomes "TB_CODMAGA;" after a change to xx_codmaga.
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If
            bHasChanges = True
            '  Abilita il pulsante Ripristina
            ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))

            e.Row.EndEdit()
            e.Row.EndEdit()

            ' After-update handlers are found by the same lowercase naming rule as in
            ' BeforeColUpdate.
            strFunzName = "AfterColUpdate_" & e.Column.ColumnName.ToLower
            FunzObj = Me.GetType.GetMethod(strFunzName)
            If Not FunzObj Is Nothing Then
                FunzObj.Invoke(Me, New Object() {sender, e})
            End If

        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub


    '************************************************************
    ' Funzioni Before col update
    '************************************************************
    Public Overridable Sub BeforeColUpdate_tb_codhhvi(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Dim dr() As DataRow
        Dim strErrore As String = ""

        Try

            'verifica che non sia già stato usato il codice
            dr = dsShared.Tables("tabhhvi").Select(String.Format("tb_codhhvi = {0} AND tb_codmaga = {1}", e.ProposedValue.ToString, NTSCShort(e.Row("tb_codmaga")), Nothing, DataViewRowState.CurrentRows))
            If dr.Length > 0 Then
                ' Setting ProposedValue back to the row's current value cancels the edit without
                ' throwing. The user is told through the event instead.
                e.ProposedValue = e.Row(e.Column.ColumnName)
                ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222156747150, "Il codice vitigno inserito è già stato utilizzato. Inserire un codice non utilizzato")))
            Else
                Exit Sub
            End If

        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    Public Overridable Sub BeforeColUpdate_tb_codmaga(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Dim dr() As DataRow
        Dim strErrore As String = ""
        Dim strdesmaga As String = ""

        Try
            ' A proposed "0" skips both checks. strdesmaga then stays "", so xx_codmaga is
            ' cleared.
            If e.ProposedValue.ToString <> "0" Then
                'verifica che non sia già stato usato il codice
                dr = dsShared.Tables("tabhhvi").Select(String.Format("tb_codhhvi = {0} AND tb_codmaga = {1}", NTSCShort(e.Row("tb_codhhvi")), e.ProposedValue.ToString, Nothing, DataViewRowState.CurrentRows))
                If dr.Length > 0 Then
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222156747150, "Il codice vitigno inserito è già stato utilizzato. Inserire un codice non utilizzato")))
                    Exit Sub
                End If

                ' The proposed code is checked against TABMAGA for the current company, and
                ' strdesmaga is passed in so that its value can be written to xx_codmaga below.
                If Not oCldHhvi.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABMAGA", "N", strdesmaga, Nothing, "", "", "") Then
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 12498118274568260, "Codice magazzino inesistente.")))
                    Exit Sub
                End If
            End If
            ' Reached only when the code is accepted or is zero. The rejection paths above exit
            ' first, so they leave the previous description in place.
            e.Row("xx_codmaga") = strdesmaga
            Exit Sub
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub

    Public Overridable Sub BeforeColUpdate_tb_codrmaf(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        Dim strdesRmaf As String
        Dim strErrore As String = ""

        strdesRmaf = ""
        Try
            If e.ProposedValue.ToString <> "0" Then
                ' The register lookup uses the row's current tb_codmaga, so the result depends on
                ' the warehouse already entered on that row. An empty string from LeggiRmaf is
                ' treated as "not found".
                strdesRmaf = oCldHhvi.LeggiRmaf(NTSCShort(e.ProposedValue.ToString), NTSCShort(e.Row("tb_codmaga")))
                If strdesRmaf = "" Then
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 12498118274568175, "Codice registro MAF inesistente.")))
                    Exit Sub
                End If
            End If
            ' As with the warehouse, a zero code clears xx_codrmaf, and a rejected code exits
            ' above without touching it.
            e.Row("xx_codrmaf") = strdesRmaf
        Catch ex As Exception
            If CLN__STD.GestErrorCallThrow Then
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
            End If
        End Try
    End Sub
End Class
