' Batch-duplicates articles from rows of a DUPARTICO table that carry each source code beside the
' new codes the user typed. ApriTabella loads that table through the CLD15DUAR data class into
' dsShared and hooks its column-change events. BeforeColUpdate and AfterColUpdate forward each
' edit by reflection to a method named after the column, which upper-cases codes, checks them and
' fills the matching description columns. Elabora then works through a copy of the rows in three
' passes: vitigno records, articles (through the inherited Apri and DuplicaArticolo) with their
' ar_coddb update, and DIBA records. Init must run first because every method goes through
' oCldTabe, and Elabora needs dsShared to be set by ApriTabella.
Imports System.Data
Imports System.Data.Common
Imports SytaVan.CLN__STD
Imports System.Reflection

Public Class CLE15DUAR
    Inherits CLEMGARTI

    '--- VARIABILI PUBBLICHE ---------------------------------------------------------------------
    Public oCldTabe As CLD15DUAR

    '--- VARIABILI PRIVATE -----------------------------------------------------------------------
    '--- COSTANTI --------------------------------------------------------------------------------
    Private Moduli_P As Integer = 548
    Private ModuliExt_P As Integer = 4096
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    '--------------------------------------------------------------------------------------------
    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, _
                                ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String, ByVal strRemotePort As String) As Boolean
        '---------------------------------------------------------------------------------------------

        '--- IMPOSTO IL DAL DA UTILIZZARE ---
        If strNomeDal = "BD__BASE" Then
            ' The DAL name is replaced only while it still holds the base default, so a name that
            ' was already set to something else is kept. It is set before MyBase.Init, which
            ' receives no DAL name as an argument.
            strNomeDal = "BD15DUAR"
        End If

        '--- CHIAMA LA FUNZIONE BASE DI INIZIALIZZAZIONE ---
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, strRemoteServer, strRemotePort)

        ' CType on a reference throws InvalidCastException unless the base initialization left
        ' ocldBase as a CLD15DUAR, so every later oCldTabe call depends on this cast.
        oCldTabe = CType(ocldBase, CLD15DUAR)

        '--- INIZIALIZZA IL CLASS DATA LOGIC ---
        oCldTabe.Init(oApp)

        ' MyBase.Init's result is not checked. Once the cast and oCldTabe.Init complete without an
        ' exception, the method returns True.
        Return True

    End Function

    '-------------------------------------------------------------------------------
    Public Overridable Function ApriTabella(ByVal Codart As String, ByRef ds As DataSet) As Boolean
        '-------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------
        Dim b As Boolean = True

        Try
            ' The data class fills ds for the current company and the given article code. The rest
            ' of the block runs only when it reports success, so a failed read leaves dsShared and
            ' its handlers untouched.
            b = oCldTabe.ApriTabella(strDittaCorrente, Codart, ds)
            If b Then
                '--- Tolgo gli eventi dal datasource precedente ---
                If dsShared IsNot Nothing Then
                    ' The handlers are removed from the previously shown table first, so an
                    ' earlier dataset stops triggering validation and reopening never attaches a
                    ' second copy of the handlers.
                    If dsShared.Tables("DUPARTICO") IsNot Nothing Then
                        RemoveHandler dsShared.Tables("DUPARTICO").ColumnChanging, AddressOf BeforeColUpdate
                        RemoveHandler dsShared.Tables("DUPARTICO").ColumnChanged, AddressOf AfterColUpdate
                    End If
                End If

                ' From here dsShared and the caller's ds point to the same DataSet object, so grid
                ' edits made through the caller's reference run the handlers attached below.
                dsShared = ds

                ' If the loaded dataset has no DUPARTICO table, Tables returns Nothing and
                ' AddHandler fails. The catch block then handles the error.
                AddHandler dsShared.Tables("DUPARTICO").ColumnChanging, AddressOf BeforeColUpdate
                AddHandler dsShared.Tables("DUPARTICO").ColumnChanged, AddressOf AfterColUpdate

                ' Accepting changes marks every loaded row Unchanged, so only later edits count as
                ' modifications.
                ds.AcceptChanges()

                b = True
            End If

        Catch ex As Exception
            ' This is the error pattern used by every method here. With no handler defined, the
            ' error is rethrown as NTSException. Otherwise it is raised as a remote event and the
            ' method returns False.
            If GestErrorCallThrow() Then 'solo se non e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
                b = False
            End If

        End Try

        Return b

    End Function

    '-------------------------------------------------------------------------------
    Public Overridable Function Elabora(ByVal ckListini As Boolean, ByVal ckSconti As Boolean, ByVal ckProvvigioni As Boolean, ByVal ckArtval As Boolean, ByVal ckKit As Boolean, _
    ByVal ckConai As Boolean, ByVal ckArtfasi As Boolean) As Boolean
        '-------------------------------------------------------------------------------
        '-------------------------------------------------------------------------------
        Dim b As Boolean = True
        Dim dsTmp, ds, dsArticoInfo As DataSet
        Dim dtrNew, dtrTmp As DataRow

        Try
            ' Clone copies only the schema. The loop below copies the fifteen listed columns of
            ' each row, and all three passes then read this copy.
            dsTmp = dsShared.Clone()

            '--- COPIA RECORD NEL TEMPORANEO ---------------------------------------------------------------
            For Each dtrNew In dsShared.Tables("DUPARTICO").Rows

                dtrTmp = dsTmp.Tables("DUPARTICO").NewRow()
                dtrTmp("xx_livello") = dtrNew("xx_livello")
                dtrTmp("ar_codart") = dtrNew("ar_codart")
                dtrTmp("ar_descr") = dtrNew("ar_descr")
                dtrTmp("ar_desint") = dtrNew("ar_desint")
                dtrTmp("ar_coddb") = dtrNew("ar_coddb")
                dtrTmp("ar_hhcodviti") = dtrNew("ar_hhcodviti")
                dtrTmp("tb_deshhvi") = dtrNew("tb_deshhvi")
                dtrTmp("tb_descr2") = dtrNew("tb_descr2")
                dtrTmp("NEW_CODART") = dtrNew("NEW_CODART")
                dtrTmp("NEW_DESCR") = dtrNew("NEW_DESCR")
                dtrTmp("NEW_DESINT") = dtrNew("NEW_DESINT")
                dtrTmp("NEW_CODDB") = dtrNew("NEW_CODDB")
                dtrTmp("new_hhcodviti") = dtrNew("new_hhcodviti")
                dtrTmp("NEW_DESHHVI") = dtrNew("NEW_DESHHVI")
                dtrTmp("NEW_DESCR2") = dtrNew("NEW_DESCR2")

                ' Any DUPARTICO column not listed above keeps its default value in the copy.
                dsTmp.Tables("DUPARTICO").Rows.Add(dtrTmp)
            Next

            '--- PRIMA CREO VITIGNI SE PRESENTI --
            For Each dtrTmp In dsTmp.Tables("DUPARTICO").Rows

                ' A vitigno record is duplicated only when a new code is given and it differs from
                ' the current one. For example, ar_hhcodviti 5 with new_hhcodviti 12 copies 5 to
                ' 12 under the new descriptions. A new value of 0 or 5 does nothing. This pass
                ' finishes before the article pass, which writes the new code into ar_hhcodviti.
                If NTSCShort(dtrTmp("new_hhcodviti")) <> 0 AndAlso (NTSCShort(dtrTmp("ar_hhcodviti")) <> NTSCShort(dtrTmp("new_hhcodviti"))) Then
                    ' NEW_DESHHVI and NEW_DESCR2 are the columns that
                    ' BeforeColUpdate_new_hhcodviti filled when the code was typed.
                    oCldTabe.RecordDuplicaVitigno(strDittaCorrente, NTSCShort(dtrTmp("ar_hhcodviti")), NTSCShort(dtrTmp("new_hhcodviti")), NTSCStr(dtrTmp("NEW_DESHHVI")), NTSCStr(dtrTmp("NEW_DESCR2")))
                End If

            Next

            '--- ORA DUPLICO L'ARTICOLO e poi faccio update su ar_coddb se nuovo codice definito
            For Each dtrTmp In dsTmp.Tables("DUPARTICO").Rows
                ' A row counts only when NEW_CODART is non-blank and differs from ar_codart. A row
                ' that qualifies also gets the ar_coddb update below, even if no article is
                ' created for it.
                If NTSCStr(dtrTmp("NEW_CODART")) <> "" And (NTSCStr(dtrTmp("ar_codart")) <> NTSCStr(dtrTmp("NEW_CODART"))) Then
                    ds = New DataSet
                    dsArticoInfo = New DataSet
                    'NUOVO ARTICOLO
                    If oCldTabe.ValCodiceDb(NTSCStr(dtrTmp("NEW_CODART")), strDittaCorrente, "ARTICO", "S", "", Nothing) = False Then

                        ' This is reached only when ValCodiceDb returns False for the new code.
                        ' The source article is read separately so that its required fields can be
                        ' copied. Rows(0) assumes the source code exists.
                        oCldTabe.LeggiTabellaSemplice(strDittaCorrente, "ARTICO", dsArticoInfo, False, "ar_codart = " & CStrSQL(dtrTmp("ar_codart")))
                        ' strCodart is pointed at the source article just before Apri loads it
                        ' into ds. strCodartDuar and bDuplicazioneInCorso then hold the target for
                        ' as long as DuplicaArticolo runs.
                        strCodart = NTSCStr(dtrTmp("ar_codart"))
                        Apri(strDittaCorrente, ds)
                        bDuplicazioneInCorso = True
                        strCodartDuar = NTSCStr(dtrTmp("NEW_CODART"))
                        ' DataRow lookup by name ignores case when there is no exact match, so
                        ' "NEW_descr" reads the NEW_DESCR column.
                        ds.Tables("ARTICO").Rows(0).Item("ar_descr") = NTSCStr(dtrTmp("NEW_descr"))
                        ds.Tables("ARTICO").Rows(0).Item("ar_desint") = NTSCStr(dtrTmp("NEW_desint"))

                        'Campi obbligatori essendo in duplicazione molti non sono coperti
                        ds.Tables("ARTICO").Rows(0).Item("ar_unmis") = NTSCStr(dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_unmis"))
                        ' The new row takes the target vitigno code, which the first pass has
                        ' already duplicated when it was new.
                        ds.Tables("ARTICO").Rows(0).Item("ar_hhcodviti") = NTSCStr(dtrTmp("NEW_hhcodviti"))
                        ' AcceptChanges makes the edited descriptions, unit and vitigno the
                        ' baseline values of ds.
                        ds.AcceptChanges()

                        'Campi di supporto obbligatori
                        dtrTmpDuar = dsShared.Tables("ARTICO").NewRow
                        ' dtrTmpDuar is a detached row created from dsShared's ARTICO table, so
                        ' dsShared must contain an ARTICO table. It carries the source's required
                        ' support fields into DuplicaArticolo.
                        dtrTmpDuar("ar_unmis") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_unmis")
                        dtrTmpDuar("ar_confez2") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_confez2")
                        If NTSCStr(dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_confez2")) = "" Then
                            ' When the source has no second package unit, ar_qtacon2 is forced to
                            ' 1. Otherwise it keeps the new row's column default.
                            dtrTmpDuar("ar_qtacon2") = 1
                        End If

                        dtrTmpDuar("ar_unmis2") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_unmis2")
                        If NTSCStr(dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_unmis2")) = "" Then
                            ' In the same way, ar_conver becomes 1 only when the source has no
                            ' second unit of measure.
                            dtrTmpDuar("ar_conver") = 1
                        End If

                        dtrTmpDuar("ar_um4") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_um4")

                        dtrTmpDuar("ar_formula") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_formula")
                        dtrTmpDuar("ar_perqta") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_perqta")
                        dtrTmpDuar("ar_codtipa") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_codtipa")
                        dtrTmpDuar("ar_gesfasi") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_gesfasi")
                        dtrTmpDuar("ar_gesubic") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_gesubic")
                        dtrTmpDuar("ar_geslotti") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_geslotti")
                        dtrTmpDuar("ar_gestmatr") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_gestmatr")
                        dtrTmpDuar("ar_gescomm") = dsArticoInfo.Tables("ARTICO").Rows(0).Item("ar_gescomm")

                        ' strNomeTabella names ARTICO only for the duration of DuplicaArticolo and
                        ' is cleared right after, together with the duplication flag.
                        strNomeTabella = "ARTICO"

                        ' The seven check flags are passed through unchanged and decide which
                        ' related data are duplicated with the article. The last two arguments are
                        ' always False here.
                        DuplicaArticolo(strCodartDuar, ckListini, ckSconti, ckProvvigioni, ckArtval, ckKit, ckConai, ckArtfasi, False, False)

                        bDuplicazioneInCorso = False
                        strNomeTabella = ""

                    End If

                    'ANCHE DIBA SE PRESENTE
                    If NTSCStr(dtrTmp("NEW_CODDB")) <> "" And (NTSCStr(dtrTmp("ar_coddb")) <> NTSCStr(dtrTmp("NEW_CODDB"))) Then
                        ' The new article's ar_coddb is set with a direct UPDATE, and every value
                        ' goes through CStrSQL. For example, NEW_CODDB "DB2" on NEW_CODART "A1"
                        ' updates only the row with ar_codart A1 in the current company.
                        oCldTabe.Execute(String.Format("UPDATE ARTICO SET ar_coddb = {0} WHERE codditt = {1} AND ar_codart = {2}", CStrSQL(NTSCStr(dtrTmp("NEW_CODDB"))), CStrSQL(strDittaCorrente), CStrSQL(NTSCStr(dtrTmp("NEW_CODART")))), CType(0, CLE__APP.DBTIPO), Nothing)
                    End If
                End If
            Next

            'RECORD DIBA 
            For Each dtrTmp In dsTmp.Tables("DUPARTICO").Rows
                If NTSCStr(dtrTmp("NEW_CODDB")) <> "" And (NTSCStr(dtrTmp("ar_coddb")) <> NTSCStr(dtrTmp("NEW_CODDB"))) Then
                    ' This pass runs after every article has been handled. It uses the same
                    ' condition as the ar_coddb update and passes the whole copied table, not just
                    ' the current row.
                    oCldTabe.RecordDuplicaDiba(strDittaCorrente, NTSCStr(dtrTmp("ar_coddb")), NTSCStr(dtrTmp("NEW_CODDB")), dsTmp.Tables("DUPARTICO"))
                End If
            Next

            ' Only the temporary copy is cleared. dsShared still holds the user's rows.
            dsTmp.Tables("DUPARTICO").Clear()

            dsTmp.AcceptChanges()

        Catch ex As Exception
            If GestErrorCallThrow() Then 'solo se non e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
                b = False
            End If
        End Try

        Return b

    End Function

    '-------------------- BEFOREUPDATE ------------------------------------------------------------
    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        '--------------------------------------------------------------------
        '--------------------------------------------------------------------
        Dim strMsg As String = ""
        Dim mi As MethodInfo
        Dim sMethodName As String

        Try
            ' When CheckCellaShort rejects the value, its message becomes the exception handled
            ' below, and no per-column method runs.
            If Not CheckCellaShort(e, strMsg) Then _
                Throw New NTSException(strMsg)

            ' The column name is lower-cased to find the method. For example, NEW_CODART becomes
            ' "BeforeColUpdate_new_codart". GetMethod without binding flags finds only public
            ' methods and matches case exactly, so a handler must be public and named in lower
            ' case to be found.
            sMethodName = "BeforeColUpdate_" + e.Column.ColumnName.ToLower
            mi = Me.GetType().GetMethod(sMethodName)
            If Not mi Is Nothing Then 'esegui  la routine BeforeColUpdate_xxx di Before-Update
                ' The Boolean returned by the per-column method is discarded. Those methods reject
                ' an edit by restoring e.ProposedValue instead. An exception inside one of them
                ' reaches the catch block wrapped in TargetInvocationException.
                mi.Invoke(Me, New Object() {sender, e})
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then 'solo se non e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
            End If
        End Try

    End Sub

    '-------------------------------------------------------------------------------
    Public Overridable Function BeforeColUpdate_new_codart(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        '-------------------------------------------------------------------------------
        Dim Problemi As String = ""
        Dim Ok As Boolean = True
        Dim dsTemp As DataSet
        Dim strDescr As String
        Dim strDescrInt As String

        Try

            dsTemp = New DataSet

            strDescr = ""
            strDescrInt = ""

            '--- UPDATE CODICE DI TEMP -------------------------------------------------------------
            If e.ProposedValue.ToString.Trim <> "" Then
                If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then
                    ' Codes are stored in upper case, for example "ab12" becomes "AB12". The
                    ' lookup below uses this upper-cased value.
                    e.ProposedValue = e.ProposedValue.ToString.ToUpper
                End If

                '--- LEGGO L'ARTICOLO (PER FARE QUESTO RECUPERO IL CODDITT CORRENTE)
                Ok = oCldTabe.LeggiTabellaSemplice(strDittaCorrente, "ARTICO", dsTemp, False, "ar_codart = " + CStrSQL(e.ProposedValue))

                ' A failed read reports the code as wrong and sets the proposed value back to the
                ' cell's current value, so the edit has no effect.
                If Not Ok Then
                    ThrowRemoteEvent(New NTSEventArgs("", _
                                    oApp.Tr(Me, 127792254860934700, "Codice articolo |" & e.ProposedValue.ToString & "| non corretto")))
                    e.ProposedValue = e.Row(e.Column.ColumnName)

                    Ok = False
                Else
                    ' Descriptions are copied only when exactly one article matches. No match
                    ' leaves them empty.
                    If dsTemp.Tables("ARTICO").Rows.Count = 1 Then
                        strDescr = NTSCStr(dsTemp.Tables("ARTICO").Rows(0).Item("ar_descr"))
                        strDescrInt = NTSCStr(dsTemp.Tables("ARTICO").Rows(0).Item("ar_desint"))
                    End If
                End If

            End If

            ' These writes run on every path, so a blank, rejected or missing code clears
            ' new_descr and new_desint. Each write raises ColumnChanging again for its own column,
            ' but this class declares no handler for those columns.
            e.Row("new_descr") = strDescr
            e.Row("new_desint") = strDescrInt

        Catch ex As Exception
            If GestErrorCallThrow() Then 'solo se nn e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
                Ok = False
            End If
        End Try

        Return Ok

    End Function

    '-------------------------------------------------------------------------------
    Public Overridable Function BeforeColUpdate_new_coddb(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        '-------------------------------------------------------------------------------
        Dim Problemi As String = ""
        Dim Ok As Boolean = True

        Try

            '--- UPDATE CODICE DI TEMP -------------------------------------------------------------
            If e.ProposedValue.ToString.Trim <> "" Then
                If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then
                    ' NEW_CODDB is only upper-cased, with no existence check. Whether it is used
                    ' is decided by the comparisons in Elabora.
                    e.ProposedValue = e.ProposedValue.ToString.ToUpper
                End If

            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then 'solo se nn e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
                Ok = False
            End If
        End Try

        Return Ok

    End Function

    '-------------------------------------------------------------------------------
    Public Overridable Function BeforeColUpdate_new_hhcodviti(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs) As Boolean
        '-------------------------------------------------------------------------------

        Dim Problemi As String = ""
        Dim Ok As Boolean = True
        Dim strDescr As String
        Dim strDescrInt As String

        Try
            strDescr = ""
            strDescrInt = ""

            '--- UPDATE CODICE DI TEMP -------------------------------------------------------------
            If e.ProposedValue.ToString.Trim <> "0" Then


                If Not oCldTabe.LeggiVitigno(strDittaCorrente, NTSCShort(e.ProposedValue), 1, strDescr, strDescrInt) Then

                    ' An unknown variety code is reported and the current cell value is restored.
                    Ok = False

                    If Not Ok Then
                        ThrowRemoteEvent(New NTSEventArgs("", _
                                        oApp.Tr(Me, 127792254860934760, "Codice vitigno |" & e.ProposedValue.ToString & "| non corretto")))

                        e.ProposedValue = e.Row(e.Column.ColumnName)

                        Ok = False
                    End If
                End If

            End If

            ' Both descriptions are overwritten on every path. A code of 0 or an unknown code
            ' leaves them empty, and Elabora later passes them to RecordDuplicaVitigno.
            e.Row("new_deshhvi") = strDescr
            e.Row("new_descr2") = strDescrInt

        Catch ex As Exception
            If GestErrorCallThrow() Then 'solo se nn e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
                Ok = False
            End If
        End Try

        Return Ok


    End Function

    '------------------- Vedi AfterColUpdate di CLEBASE ---------------------------------------
    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        '--------------------------------------------------------------------
        '--------------------------------------------------------------------

        Dim mi As MethodInfo
        Dim sMethodName As String
        Try
            ' This uses the same reflection dispatch with the AfterColUpdate_ prefix. This class
            ' declares no method with that prefix, so here only a subclass or inherited public
            ' method of that name would run.
            sMethodName = "AfterColUpdate_" + e.Column.ColumnName.ToLower()
            mi = Me.GetType().GetMethod(sMethodName)
            If Not mi Is Nothing Then 'esegui  la routine AfterColUpdate_xxx di After-Update
                mi.Invoke(Me, New Object() {sender, e})
            End If
        Catch ex As Exception
            If GestErrorCallThrow() Then 'solo se non e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
            End If
        End Try


    End Sub

    '-------------------------------------------------------------------------------
    Public Overrides Function TestPreSalva() As Boolean
        '-------------------------------------------------------------------------------
        '
        '   Descrizione:
        '       Funzione che prima di salvare un record nel database effettua
        '       controlli sulla validità dei dati inseriti o modificati.
        '
        '   Parametri:
        '       Nessuno
        '
        '   Ritorna:
        '       True    se il record può essere salvato correttamente
        '       False   se il record non supera i controlli di validità e
        '               quindi non deve essere salvato
        '
        '-------------------------------------------------------------------------------
        Dim i As Integer = 0
        Dim bOkValid As Boolean = True

        Try

        Catch ex As Exception
            If GestErrorCallThrow() Then 'solo se non e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
                bOkValid = False
            End If
        End Try

        Return bOkValid

    End Function

    '-------------------------------------------------------------------------------
    Public Overridable Function LeggeFatture(ByVal Anno As Integer, ByVal Acconto As String, ByVal DaSocio As Integer, ByVal ASocio As Integer) As Boolean
        '-------------------------------------------------------------------------------
        Dim i As Integer = 0
        Dim Ok As Boolean = True

        Try
            Dim objEnt As NTSEventArgs = Nothing
            ' Company, year, Acconto and the DaSocio–ASocio range are passed to the data class
            ' together with dsShared, the dataset ApriTabella attached the handlers to.
            Ok = oCldTabe.LeggeFatture(strDittaCorrente, Anno, Acconto, DaSocio, ASocio, dsShared)

        Catch ex As Exception
            If GestErrorCallThrow() Then 'solo se non e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
                Ok = False
            End If
        End Try

        Return Ok


    End Function

    '---------------------- FUNZIONE DI VALIDAZIONE PER edCodart ---------------------------------
    Public Overridable Function edCodart_Validated(ByVal sCod As String, ByRef strDescr As String, ByRef strErr As String) As Boolean
        '---------------------------------------------------------------------------------------------
        '   Verifica le caratteristiche per la creazione del nuovo codice e ne da la descrizione
        '---------------------------------------------------------------------------------------------
        Dim Ok As Boolean = False
        Dim dt As DataTable

        Try
            ' A blank code is accepted with an empty description, so an optional field can be left
            ' empty.
            If sCod.Trim = "" Then
                strDescr = ""
                Ok = True
            Else
                dt = Nothing
                ' This is the same ValCodiceDb check on ARTICO with "S" that Elabora uses to
                ' decide whether to create an article. Here a False result is reported through
                ' strErr, and strDescr is passed through to the call.
                If Not oCldTabe.ValCodiceDb(sCod, strDittaCorrente, "ARTICO", "S", strDescr, dt) Then
                    strErr = oApp.Tr(Me, 128846877415886000, "Codice articolo non corretto")
                    Ok = False
                Else
                    Ok = True
                End If
            End If

        Catch ex As Exception
            If GestErrorCallThrow() Then 'solo se non e' stato definito l'handler
                Throw New NTSException(GestError(ex, Me, "", oApp.InfoError))
            Else
                ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError)))
                Ok = False
            End If
        End Try

        Return Ok

    End Function


End Class
