' Drives the duplication of articles listed in the DUPARTICO grid. ApriTabella loads the grid into
' a DataSet, keeps it in dsShared and hooks its column events. BeforeColUpdate then checks each
' edited cell and uses reflection to call a per-column handler, which upper-cases codes and fills
' in descriptions. Elabora takes a snapshot of the grid and works through it in three passes:
' first the hhcodviti codes, then the articles with their related data, then the coddb links. Init
' must run first, and ApriTabella must run before Elabora, because Elabora reads dsShared.
Imports System.Data.Common

Public Class CLE15DUAR
    Inherits CLEMGARTI

    Public oCldTabe As CLD15DUAR


    Private Moduli_P As Integer = 548
    Private ModuliExt_P As Integer = 4096

    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0

    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0



    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, strTabella As String, bFiller1 As Boolean, strFiller1 As String, strFiller2 As String) As Boolean
        ' The generic data-access name is replaced with BD15DUAR before MyBase.Init is called, so
        ' the module-specific name is already set when the base initialisation runs.
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15DUAR"
        ' The base always gets bFiller1 False and empty fillers, whatever the caller passed. Its
        ' return value is ignored, and Init itself always returns True.
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
        ' oCldTabe points at the base's ocldBase and is initialised with oApp only after the base
        ' Init has finished.
        oCldTabe = ocldBase
        oCldTabe.Init(oApp)
        Return True
    End Function

    Public Overridable Function ApriTabella(ByVal Codart As String, ByRef ds As DataSet) As Boolean
        Dim myret As Boolean = True

        Try
            myret = oCldTabe.ApriTabella(strDittaCorrente, Codart, ds)

            If myret Then

                ' Handlers are detached from the previously shared DataSet so an old grid stops
                ' firing into this object, and so reopening does not attach the handlers twice.
                If Not dsShared Is Nothing AndAlso Not dsShared.Tables("DUPARTICO") Is Nothing Then
                    RemoveHandler dsShared.Tables("DUPARTICO").ColumnChanging, AddressOf BeforeColUpdate
                    RemoveHandler dsShared.Tables("DUPARTICO").ColumnChanged, AddressOf AfterColUpdate
                End If

                ' From here on, dsShared is the caller's DataSet. Edits the caller makes go
                ' through the handlers, and Elabora reads these same rows.
                dsShared = ds

                AddHandler dsShared.Tables("DUPARTICO").ColumnChanging, AddressOf BeforeColUpdate
                AddHandler dsShared.Tables("DUPARTICO").ColumnChanged, AddressOf AfterColUpdate

                ' AcceptChanges marks the loaded rows as unchanged, so only edits made after
                ' loading count as changes.
                ds.AcceptChanges()

                myret = True
            End If

        Catch ex As Exception
            ' Any error is reported through GestErr, and the method then returns False.
            CLN__STD.GestErr(ex, Me)
            myret = False
        End Try

        Return myret

    End Function

    Public Overridable Function Elabora(ByVal ckListini As Boolean, ByVal ckSconti As Boolean, ByVal ckProvvigioni As Boolean, ByVal ckArtval As Boolean, ByVal ckKit As Boolean, ByVal ckConai As Boolean, ByVal ckArtfasi As Boolean) As Boolean
        Dim myRet As Boolean = True

        Try
            ' Clone copies only the schema. Only the columns listed below are copied row by row,
            ' and any other column keeps its default. The later passes loop over this snapshot
            ' rather than over dsShared.
            Dim dsDuar As DataSet = dsShared.Clone
            Dim dtrCurr As DataRow
            Dim dtrNew As DataRow
            For Each dtrCurr In dsShared.Tables("DUPARTICO").Rows
                dtrNew = dsDuar.Tables("DUPARTICO").NewRow

                dtrNew("xx_livello") = dtrCurr("xx_livello")

                dtrNew("ar_codart") = dtrCurr("ar_codart")
                dtrNew("ar_descr") = dtrCurr("ar_descr")
                dtrNew("ar_desint") = dtrCurr("ar_desint")
                dtrNew("ar_coddb") = dtrCurr("ar_coddb")

                dtrNew("ar_hhcodviti") = dtrCurr("ar_hhcodviti")
                dtrNew("tb_deshhvi") = dtrCurr("tb_deshhvi")
                dtrNew("tb_descr2") = dtrCurr("tb_descr2")

                dtrNew("NEW_CODART") = dtrCurr("NEW_CODART")
                dtrNew("NEW_DESCR") = dtrCurr("NEW_DESCR")
                dtrNew("NEW_DESINT") = dtrCurr("NEW_DESINT")
                dtrNew("NEW_CODDB") = dtrCurr("NEW_CODDB")

                dtrNew("new_hhcodviti") = dtrCurr("new_hhcodviti")
                dtrNew("NEW_DESHHVI") = dtrCurr("NEW_DESHHVI")
                dtrNew("NEW_DESCR2") = dtrCurr("NEW_DESCR2")

                dsDuar.Tables("DUPARTICO").Rows.Add(dtrNew)
            Next

            ' Pass one: a row is duplicated only when new_hhcodviti is nonzero and differs from
            ' ar_hhcodviti. For example, ar 3 and new 5 calls RecordDuplicaVitigno(…, 3, 5, …);
            ' new 0 or new 3 skips the row.
            For Each dtrCurr In dsDuar.Tables("DUPARTICO").Rows
                If NTSCShort(dtrCurr("new_hhcodviti")) Then
                    If NTSCShort(dtrCurr("ar_hhcodviti")) <> NTSCShort(dtrCurr("new_hhcodviti")) Then
                        oCldTabe.RecordDuplicaVitigno(strDittaCorrente, NTSCShort(dtrCurr("ar_hhcodviti")), NTSCShort(dtrCurr("new_hhcodviti")), NTSCStr(dtrCurr("NEW_DESHHVI")), NTSCStr(dtrCurr("NEW_DESCR2")))
                    End If
                End If
            Next

            ' Pass two: only rows whose NEW_CODART is non-empty and differs from ar_codart are
            ' handled.
            For Each dtrCurr In dsDuar.Tables("DUPARTICO").Rows
                If NTSCStr(dtrCurr("NEW_CODART")) <> "" And NTSCStr(dtrCurr("ar_codart")) <> NTSCStr(dtrCurr("NEW_CODART")) Then
                    Dim ds As New DataSet
                    Dim dsSC As New DataSet
                    ' The article is duplicated only when ValCodiceDb returns False for
                    ' NEW_CODART. When it returns True, this block is skipped, but the ar_coddb
                    ' update below still runs.
                    If Not oCldTabe.ValCodiceDb(NTSCStr(dtrCurr("NEW_CODART")), strDittaCorrente, "ARTICO", "S") Then
                        ' dsSC holds the source ARTICO row, read directly; its unit and management
                        ' fields are copied below. Rows(0) assumes the source article was found.
                        oCldTabe.LeggiTabellaSemplice(strDittaCorrente, "ARTICO", dsSC, False, "ar_codart = " & CStrSQL(dtrCurr("ar_codart")))
                        ' strCodart selects the source for Apri. bDuplicazioneInCorso and
                        ' strCodartDuar are set before DuplicaArticolo runs, and the flag is
                        ' cleared right after it returns.
                        strCodart = NTSCStr(dtrCurr("ar_codart"))
                        Apri(strDittaCorrente, ds)
                        bDuplicazioneInCorso = True
                        strCodartDuar = NTSCStr(dtrCurr("NEW_CODART"))
                        ' The copy gets the new descriptions, the source's ar_unmis and the new
                        ' hhcodviti. AcceptChanges then commits these as the row's original
                        ' values.
                        ds.Tables("ARTICO").Rows(0)("ar_descr") = NTSCStr(dtrCurr("NEW_descr"))
                        ds.Tables("ARTICO").Rows(0)("ar_desint") = NTSCStr(dtrCurr("NEW_desint"))
                        ds.Tables("ARTICO").Rows(0)("ar_unmis") = NTSCStr(dsSC.Tables("ARTICO").Rows(0)("ar_unmis"))
                        ds.Tables("ARTICO").Rows(0)("ar_hhcodviti") = NTSCStr(dtrCurr("NEW_hhcodviti"))
                        ds.AcceptChanges()

                        ' dtrTmpDuar is built from the ARTICO table in dsShared, so dsShared must
                        ' contain that table. When ar_confez2 is empty, ar_qtacon2 is set to 1;
                        ' when ar_unmis2 is empty, ar_conver is set to 1.
                        dtrTmpDuar = dsShared.Tables("ARTICO").NewRow
                        dtrTmpDuar("ar_unmis") = dsSC.Tables("ARTICO").Rows(0)("ar_unmis")
                        dtrTmpDuar("ar_confez2") = dsSC.Tables("ARTICO").Rows(0)("ar_confez2")
                        If NTSCStr(dsSC.Tables("ARTICO").Rows(0)("ar_confez2")) = "" Then dtrTmpDuar("ar_qtacon2") = 1
                        dtrTmpDuar("ar_unmis2") = dsSC.Tables("ARTICO").Rows(0)("ar_unmis2")
                        If NTSCStr(dsSC.Tables("ARTICO").Rows(0)("ar_unmis2")) = "" Then dtrTmpDuar("ar_conver") = 1
                        dtrTmpDuar("ar_um4") = dsSC.Tables("ARTICO").Rows(0)("ar_um4")
                        dtrTmpDuar("ar_formula") = dsSC.Tables("ARTICO").Rows(0)("ar_formula")
                        dtrTmpDuar("ar_perqta") = dsSC.Tables("ARTICO").Rows(0)("ar_perqta")
                        dtrTmpDuar("ar_codtipa") = dsSC.Tables("ARTICO").Rows(0)("ar_codtipa")
                        dtrTmpDuar("ar_gesfasi") = dsSC.Tables("ARTICO").Rows(0)("ar_gesfasi")
                        dtrTmpDuar("ar_gesubic") = dsSC.Tables("ARTICO").Rows(0)("ar_gesubic")
                        dtrTmpDuar("ar_geslotti") = dsSC.Tables("ARTICO").Rows(0)("ar_geslotti")
                        dtrTmpDuar("ar_gestmatr") = dsSC.Tables("ARTICO").Rows(0)("ar_gestmatr")
                        dtrTmpDuar("ar_gescomm") = dsSC.Tables("ARTICO").Rows(0)("ar_gescomm")


                        ' strNomeTabella is set to ARTICO only for the DuplicaArticolo call. The
                        ' seven ck flags pass straight through, followed by seven fixed False
                        ' values and a final True.
                        strNomeTabella = "ARTICO"
                        DuplicaArticolo(strCodartDuar, ckListini, ckSconti, ckProvvigioni, ckArtval, ckKit, ckConai, ckArtfasi, False, False, False, False, False, False, False, True)
                        bDuplicazioneInCorso = False
                        strNomeTabella = ""


                    End If

                    ' The new article's ar_coddb is updated with CStrSQL-quoted values, but only
                    ' when NEW_CODDB is set and differs from the source's ar_coddb.
                    If NTSCStr(dtrCurr("NEW_CODDB")) <> "" And Not NTSCStr(dtrCurr("ar_coddb")) = NTSCStr(dtrCurr("NEW_CODDB")) Then
                        oCldTabe.Execute(String.Format("UPDATE ARTICO SET ar_coddb = {0} WHERE codditt = {1} AND ar_codart = {2}",
                                                       CStrSQL(NTSCStr(dtrCurr("NEW_CODDB"))), CStrSQL(strDittaCorrente), CStrSQL(NTSCStr(dtrCurr("NEW_CODART")))))
                    End If
                End If
            Next

            ' Pass three runs after every row has gone through pass two. It calls
            ' RecordDuplicaDiba for each changed coddb, whatever NEW_CODART holds, and passes it
            ' the whole snapshot table.
            For Each dtrCurr In dsDuar.Tables("DUPARTICO").Rows
                If NTSCStr(dtrCurr("NEW_CODDB")) <> "" And Not NTSCStr(dtrCurr("ar_coddb")) = NTSCStr(dtrCurr("NEW_CODDB")) Then
                    oCldTabe.RecordDuplicaDiba(strDittaCorrente, NTSCStr(dtrCurr("ar_coddb")), NTSCStr(dtrCurr("NEW_CODDB")), dsDuar.Tables("DUPARTICO"))
                End If
            Next

            ' Only the snapshot is cleared; dsShared keeps its rows.
            dsDuar.Tables("DUPARTICO").Clear()
            dsDuar.AcceptChanges()

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me)
            myRet = False
        End Try

        Return myRet
    End Function

    ''' <summary>
    ''' If CheckCellaShort fails, its message is raised as an exception and handled by GestErr, so
    ''' the per-column dispatch below does not run.
    ''' </summary>
    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strErr As String = ""
        Try
            If Not CheckCellaShort(e, strErr) Then
                Throw New SOLNONEXException(strErr)
            End If

            ' strErr is reused to hold a method name. For example, the column NEW_CODART becomes
            ' BeforeColUpdate_new_codart; GetMethod matches case-sensitively and finds public
            ' members only. The handler's Boolean result is ignored.
            strErr = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
            Dim method As System.Reflection.MethodInfo = Me.GetType().GetMethod(strErr)
            If (method IsNot Nothing) Then
                method.Invoke(Me, New Object() {sender, e})
            End If

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' A non-blank code is upper-cased (abc1 becomes ABC1) and looked up in ARTICO. A blank code
    ''' clears new_descr and new_desint. Setting those columns here raises ColumnChanging for them
    ''' in turn.
    ''' </summary>
    Public Overridable Function BeforeColUpdate_new_codart(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        Dim strErr As String = ""
        Dim myret As Boolean = True
        Try
            Dim ds As New DataSet
            Dim strCodart As String = ""
            Dim strDesint As String = ""
            If e.ProposedValue.ToString().Trim() <> "" Then
                If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then e.ProposedValue = e.ProposedValue.ToString.ToUpper
                myret = oCldTabe.LeggiTabellaSemplice(strDittaCorrente, "ARTICO", ds, False, "ar_codart = " & CStrSQL(e.ProposedValue))
                If Not myret Then
                    ' If the lookup fails, a message is sent and the proposed value is reset to
                    ' the cell's current value, which cancels the edit without throwing.
                    ThrowRemoteEvent(New SOLNONEXEventArgs("", oApp.Tr(Me, 127792254860934700, "Codice articolo |" & e.ProposedValue.ToString & "| non corretto")))
                    e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                    myret = False
                Else
                    ' The descriptions are filled only when exactly one row comes back; zero rows
                    ' or several rows leave them blank.
                    If ds.Tables("ARTICO").Rows.Count = 1 Then
                        strCodart = NTSCStr(ds.Tables("ARTICO").Rows(0)("ar_descr"))
                        strDesint = NTSCStr(ds.Tables("ARTICO").Rows(0)("ar_desint"))
                    End If
                End If
            End If
            e.Row("new_descr") = strCodart
            e.Row("new_desint") = strDesint

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me)
            myret = False
        End Try

        Return myret
    End Function

    ''' <summary>
    ''' This only upper-cases a non-blank coddb; the value is not looked up here.
    ''' </summary>
    Public Overridable Function BeforeColUpdate_new_coddb(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        Dim strErr As String = ""
        Dim myret As Boolean = True
        Try
            If e.ProposedValue.ToString().Trim() <> "" Then
                If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then e.ProposedValue = e.ProposedValue.ToString.ToUpper
            End If

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me)
            myret = False
        End Try

        Return myret
    End Function

    ''' <summary>
    ''' The value "0" skips the lookup and clears both descriptions. Any other value is passed to
    ''' LeggiVitigno with 1, which fills strDescr1 and strDescr2.
    ''' </summary>
    Public Overridable Function BeforeColUpdate_new_hhcodviti(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        Dim strErr As String = ""
        Dim myret As Boolean = True
        Try
            Dim strDescr1 As String = ""
            Dim strDescr2 As String = ""
            If e.ProposedValue.ToString().Trim() <> "0" Then
                myret = oCldTabe.LeggiVitigno(strDittaCorrente, NTSCShort(e.ProposedValue), 1, strDescr1, strDescr2)
                If Not myret Then
                    If Not myret Then
                        ThrowRemoteEvent(New SOLNONEXEventArgs("", oApp.Tr(Me, 127792254860934760, "Codice vitigno |" & e.ProposedValue.ToString & "| non corretto")))
                        ' On an invalid code, the message is sent and the cell keeps its previous
                        ' value.
                        e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                        myret = False
                    End If
                End If
            End If
            e.Row("new_deshhvi") = strDescr1
            e.Row("new_descr2") = strDescr2

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me)
            myret = False
        End Try

        Return myret
    End Function

    ''' <summary>
    ''' Dispatches to AfterColUpdate_ plus the lower-case column name, with no CheckCellaShort step
    ''' first. This class defines no such methods, so nothing is called unless a derived type adds
    ''' them.
    ''' </summary>
    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Try
            Dim strMetodo As String = "AfterColUpdate_" & e.Column.ColumnName.ToLower
            Dim method As System.Reflection.MethodInfo = Me.GetType().GetMethod(strMetodo)
            If (method IsNot Nothing) Then
                method.Invoke(Me, New Object() {sender, e})
            End If
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing inside the Try can fail, so this override returns True.
    ''' </summary>
    Public Overrides Function TestPreSalva() As Boolean
        Dim index As Integer = 0

        Dim myret As Boolean = True
        Try

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me)
            myret = False
        End Try

        Return myret

    End Function

    ''' <summary>
    ''' The company code, year, Acconto and the DaSocio–ASocio range are passed to the data layer
    ''' together with the currently shared DataSet.
    ''' </summary>
    Public Overridable Function LeggeFatture(Anno As Integer, Acconto As String, DaSocio As Integer, ASocio As Integer) As Boolean
        Dim index As Integer = 0

        Dim myret As Boolean = True
        Try
            Dim ev As SOLNONEXEventArgs = Nothing

            myret = oCldTabe.LeggeFatture(strDittaCorrente, Anno, Acconto, DaSocio, ASocio, dsShared)

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me)
            myret = False
        End Try

        Return myret
    End Function


    ' ******** NUOVO CODICE ARTICOLO
    Public Overridable Function edCodart_Validated(ByVal sCod As String, ByRef strDescr As String, ByRef strErr As String) As Boolean
        Dim myret As Boolean = False
        Try
            If sCod.Trim() = "" Then
                strDescr = ""
                myret = True
            Else
                Dim dtDescr As DataTable = Nothing
                If Not oCldTabe.ValCodiceDb(sCod, strDittaCorrente, "ARTICO", "S", strDescr, dtDescr) Then
                    strErr = oApp.Tr(Me, 128846877415886000, "Codice articolo non corretto")
                    myret = False
                Else
                    myret = True
                End If
            End If
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me)
            myret = False
        End Try
        Return myret
    End Function

End Class
