' Extends CLEVEBOLL with column hooks, totals, checks and helper routines that work on the header
' tables dttET and dttETC and the body table dttEC. When et_tipobf changes, a list of TABHHTPBF
' steps is loaded. PDB_RigaImpostazioneTPBF points into that list, and it controls the causal,
' category and physical state accepted on each new body row. When PDB_AttivaVuoti is set,
' CalcolaTotali rebuilds ten vuoti slots in dttETC from balances, document movements and body
' rows, and may add a PDB_ArticoloCauzione row before the base totals run. Other parts check EAD
' data and assign a draft number, fill carrier fields, run a MOVHHPROMO dataset with
' reflection-dispatched hooks, and append body rows for must and spumante movements. LeggiRegistro
' must run before the hooks that read the PDB_ settings.
Imports System.Data.OleDb
Imports System.Data.Common
Imports System.IO

Public Class CLFVEBOLL
    Inherits CLEVEBOLL

    ''' <summary>
    ''' Read by LeggiRegistro. When True, CalcolaTotali rebuilds the ten vuoti slots of dttETC for
    ''' documents whose et_tipork matches PDB_TIPIDOCUMENTO; when False, no vuoti work runs at all.
    ''' </summary>
    Public PDB_AttivaVuoti As Boolean
    Public PDB_AttivaCMR As Boolean
    ''' <summary>
    ''' When True, a successful SalvaDocumento goes on to PDB_ApriPromozionePunti. That routine
    ''' raises VISUAPROMO only for customers whose an_hhflpromo is "S".
    ''' </summary>
    Public PDB_PromozionePunti As Boolean
    Public PDB_AttivaCtrlProvv As Boolean
    ''' <summary>
    ''' When True, ec_quant is recomputed as container pieces times colli whenever ec_colli or
    ''' ec_codhhcn changes on a row that carries a container code.
    ''' </summary>
    Public PDB_AttivaCtrlQta As Boolean
    ''' <summary>
    ''' Comma-separated list of et_tipobf values, e.g. "40,41". AfterColUpdate_CORPO_ec_codart fills
    ''' ec_hhcapacita only when the header's et_tipobf equals one entry exactly. Entries are not
    ''' trimmed, so "40, 41" would not match "41".
    ''' </summary>
    Public PDB_TipoBFImb As String
    ''' <summary>
    ''' Article code used for the deposit row. PDB_VerificaArticoloCauzione rejects it when it is
    ''' empty or when its article has no ar_descr. PDB_CalcoloCauzione both looks for existing rows
    ''' with this code and appends a new one.
    ''' </summary>
    Public PDB_ArticoloCauzione As String
    Public PDB_TipoImballaggioEAD As String
    ''' <summary>
    ''' Folder in which VerificaDatiEAD expects the external executable. An empty value or a missing
    ''' file fails the check and prevents draft numbering.
    ''' </summary>
    Public PDB_CartellaProgrammaAccise As String
    ''' <summary>
    ''' Serie used for the EAD draft number in VerificaDatiEAD. When it is empty, numbering switches
    ''' to tipo "Z" and serie "!".
    ''' </summary>
    Public PDB_SerieDraftEAD As String
    Public PDB_MostoConcentratoCC As Short
    Public PDB_MostoConcentratoCS As Short
    ''' <summary>
    ''' LeggiRegistro passes "95" as the default arguments for this setting. It is read together
    ''' with the two short mosto settings above.
    ''' </summary>
    Public PDB_MostoConcentratoPercProduzione As Decimal

    ''' <summary>
    ''' 1-based position of the current step in TABHHTPBF. A value of 0 means not yet positioned,
    ''' and VisuaImpostazioniTPBF and PDB_CategorieAmmesse turn it into 1.
    ''' BeforeColUpdate_TESTA_et_tipobf resets it and CorpoAfterInsert advances it. It has no upper
    ''' cap, so every reader first checks it against the row count.
    ''' </summary>
    Public PDB_RigaImpostazioneTPBF As Integer = 0
    ''' <summary>
    ''' Holds the TABHHTPBF rows for the current et_tipobf, loaded by
    ''' BeforeColUpdate_TESTA_et_tipobf. Step N is row N-1 in load order, so the order of the loaded
    ''' rows defines the step order.
    ''' </summary>
    Public dsImpostazioneTPBF As New DataSet

    ''' <summary>
    ''' A Like pattern that matches exactly one character from the set. "N" matches, but "NA" and ""
    ''' do not. CalcolaTotali processes vuoti only for these et_tipork values.
    ''' </summary>
    Public PDB_TIPIDOCUMENTO As String = "[ABCNLMJ]"
    Public Const PDB_TIPIDOCFATTURA As String = "[ADKL]"
    ''' <summary>
    ''' TestClienteVuoti returns one of these two strings, and callers compare the result against
    ''' them by value. The text therefore acts as the flag: the two constants must stay different
    ''' from each other.
    ''' </summary>
    Public Const PDB_ADDEBITOVUOTI As String = "Vuoti addebitati"
    Public Const PDB_VUOTIDEPOSITO As String = "Vuoti in deposito"

    ''' <summary>
    ''' Promotion dataset kept by PromoApri. PromoRipristina, PromoSalva and the promo hooks
    ''' dereference it, so PromoApri must have succeeded before any of them is called.
    ''' </summary>
    Public dsPromoShared As DataSet
    ''' <summary>
    ''' Holds a "COLUMN;" marker left by PromoBeforeColUpdate for a write that does not change the
    ''' value. PromoAfterColUpdate consumes the marker, so such writes never set bPromoHasChanges.
    ''' </summary>
    Public strPromoPrevCelValue As String = ""
    ''' <summary>
    ''' Set True by PromoAfterColUpdate after a real change. Nothing in this class resets it.
    ''' </summary>
    Public bPromoHasChanges As Boolean = False


    ''' <summary>
    ''' Runs after the base hook accepts a new article code; the rest is skipped when the base
    ''' returns False. Step 1 ties the row to a TABHHTPBF step and takes that step's causal. Step 2
    ''' copies the article's ar_hhlitri into ec_hhcapacita when the header's et_tipobf is in
    ''' PDB_TipoBFImb.
    ''' </summary>
    Public Overrides Function AfterColUpdate_CORPO_ec_codart(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean

        AfterColUpdate_CORPO_ec_codart = MyBase.AfterColUpdate_CORPO_ec_codart(sender, e)

        If AfterColUpdate_CORPO_ec_codart Then
            Try
                If e.Row.Table.TableName = "CORPO" Then

                    '@@@@ 1) aggiorno la causale e il rif riga con quella presa dai dati inseriti a video 17.20

                    If PDB_RigaImpostazioneTPBF > 0 OrElse NTSCInt(e.Row("ec_hhrifrigatpbf")) > 0 Then

                        ' The row's own step reference wins over the current step, so editing an
                        ' older row keeps the step it was created under. Example: with the current
                        ' step at 3 and the row holding 1, step 1 is used.
                        Dim nRiga As Integer = PDB_RigaImpostazioneTPBF
                        If NTSCInt(e.Row("ec_hhrifrigatpbf")) > 0 Then nRiga = NTSCInt(e.Row("ec_hhrifrigatpbf"))

                        If Not dsImpostazioneTPBF Is Nothing AndAlso dsImpostazioneTPBF.Tables.Contains("TABHHTPBF") Then
                            ' Guards the 1-based index: with 2 loaded steps, nRiga 3 is skipped
                            ' instead of reading Rows(2), which does not exist.
                            If Not dsImpostazioneTPBF.Tables("TABHHTPBF").Rows.Count < nRiga Then
                                ' Only a positive tbf_codcaum overwrites ec_causale, and the step
                                ' number is written back only then. Under a step without a causal,
                                ' both fields stay as they were, so a row that reached here only
                                ' through PDB_RigaImpostazioneTPBF keeps its old ec_hhrifrigatpbf.
                                If NTSCInt(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRiga - 1).Item("tbf_codcaum")) > 0 Then
                                    e.Row("ec_causale") = NTSCInt(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRiga - 1).Item("tbf_codcaum"))
                                    e.Row("ec_hhrifrigatpbf") = nRiga
                                End If
                            End If
                        End If
                    End If

                    '@@@@ 2) gestione capacità di default dell'articolo 

                    Dim sTipiBFImb() As String = PDB_TipoBFImb.Split(","c)

                    ' Relies on LeggiRegistro having set PDB_TipoBFImb, whose Split gives the list
                    ' tested here. Example: a setting of "40,41" and a header et_tipobf of "41"
                    ' match on the second entry, and the loop stops there.
                    For Each sTipoBFImb As String In sTipiBFImb
                        If sTipoBFImb = NTSCStr(dttET.Rows(0).Item("et_tipobf")) Then

                            Dim dCapacita As Decimal = 0
                            ' The decimal PDB_vCampo overload leaves dCapacita at 0 when the new
                            ' code is not in ARTICO, and sets it to 0 when ar_hhlitri is not
                            ' numeric. The next line then writes 0 over any capacity the row held.
                            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhlitri", "ar_codart = " & CStrSQL(e.ProposedValue), dCapacita)

                            e.Row("ec_hhcapacita") = dCapacita

                            Exit For
                        End If
                    Next

                End If

            Catch Err As Exception
                ' GestErrorCallThrow chooses the error route. Either the formatted error is
                ' rethrown to the caller as NTSException, or it is sent out as a remote event and
                ' the hook reports False. Most methods in this class repeat this pattern.
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                    AfterColUpdate_CORPO_ec_codart = False
                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' Adds nothing to the base check; the result is the base hook's result.
    ''' </summary>
    Public Overrides Function BeforeColUpdate_CORPO_ec_quant(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean

        BeforeColUpdate_CORPO_ec_quant = MyBase.BeforeColUpdate_CORPO_ec_quant(sender, e)

    End Function

    ''' <summary>
    ''' After the base accepts a new ec_colli, recomputes ec_quant from the row's container when
    ''' PDB_AttivaCtrlQta is set. Rows whose ec_codhhcn is 0 keep their quantity.
    ''' </summary>
    Public Overrides Function AfterColUpdate_CORPO_ec_colli(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean

        AfterColUpdate_CORPO_ec_colli = MyBase.AfterColUpdate_CORPO_ec_colli(sender, e)

        If AfterColUpdate_CORPO_ec_colli Then
            Try

                If PDB_AttivaCtrlQta Then
                    If NTSCShort(e.Row("ec_codhhcn")) > 0 Then
                        ' Uses e.ProposedValue, which is the new colli. Example: a container with
                        ' tb_pezzi 6 and colli 4 gives ec_quant 24. A code not found in TABHHCN
                        ' gives 0.
                        e.Row("ec_quant") = PDB_CalcolaQuant(NTSCShort(e.Row("ec_codhhcn")), NTSCDec(e.ProposedValue))
                    End If
                End If

            Catch Err As Exception
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                    AfterColUpdate_CORPO_ec_colli = False
                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' Rejects an article whose category or physical state does not fit the row's TABHHTPBF step.
    ''' On rejection it puts back the current code and returns False. Articles with a blank
    ''' ar_hhcodcategoria skip both checks.
    ''' </summary>
    Public Overrides Function BeforeColUpdate_CORPO_ec_codart(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean

        BeforeColUpdate_CORPO_ec_codart = MyBase.BeforeColUpdate_CORPO_ec_codart(sender, e)

        If BeforeColUpdate_CORPO_ec_codart Then
            Try
                If e.Row.Table.TableName = "CORPO" Then

                    Dim sCateg As String = ""
                    PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhcodcategoria", "ar_codart = " & CStrSQL(e.ProposedValue), sCateg)

                    If sCateg.Trim > "" Then

                        ' PDB_CategorieAmmesse returns "categories|state", e.g. "01,02,05|L".
                        ' Splitting on "|" puts the category list in element 0 and the state in
                        ' element 1. When no step applies it returns "", which splits into one
                        ' empty element, so both checks below are skipped.
                        Dim asCategorieAmmesse() As String = PDB_CategorieAmmesse(NTSCInt(e.Row("ec_hhrifrigatpbf"))).Split("|"c)

                        ' An empty category list accepts any category. Matching is exact string
                        ' equality, so an article category "5" does not match an expanded "05".
                        If asCategorieAmmesse(0) > "" Then
                            Dim asCategoria() As String = asCategorieAmmesse(0).Split(","c)
                            Dim bFound As Boolean = False
                            For i As Integer = 0 To asCategoria.Length - 1
                                If asCategoria(i) = sCateg Then
                                    bFound = True
                                End If
                            Next
                            If Not bFound Then
                                MyBase.ThrowRemoteEvent(New NTSEventArgs("", "Codice articolo non appartenente alla categoria richiesta."))
                                ' Setting ProposedValue back to the stored code makes the
                                ' DataTable keep the old code. The edit is discarded instead of
                                ' being stopped with an exception.
                                e.ProposedValue = e.Row("ec_codart")
                                BeforeColUpdate_CORPO_ec_codart = False
                            End If
                        End If

                        ' The state check runs only when the category check passed and the step
                        ' defines a state. The article's ar_hhcodstatofisico must then equal it
                        ' exactly, so a blank state fails.
                        If BeforeColUpdate_CORPO_ec_codart AndAlso asCategorieAmmesse.Length = 2 AndAlso asCategorieAmmesse(1) > "" Then

                            Dim sStatoFisico As String = ""
                            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhcodstatofisico", "ar_codart = " & CStrSQL(e.ProposedValue), sStatoFisico)

                            If sStatoFisico <> asCategorieAmmesse(1) Then
                                MyBase.ThrowRemoteEvent(New NTSEventArgs("", "Codice articolo con stato fisico non ammesso."))
                                e.ProposedValue = e.Row("ec_codart")
                                BeforeColUpdate_CORPO_ec_codart = False
                            End If

                        End If

                    End If

                End If

            Catch Err As Exception
                ' Here the result is set to False before the error is routed, so an exception in
                ' this hook always rejects the article change.
                BeforeColUpdate_CORPO_ec_codart = False
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' Checks a new container code against TABHHCN and refreshes ec_hhdescont. The value "0" is
    ''' accepted without a lookup and keeps the current description. An unknown code is put back
    ''' with a message, but the hook still returns True, so that revert is the only rejection.
    ''' </summary>
    Public Overridable Function BeforeColUpdate_CORPO_ec_codhhcn(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean

        BeforeColUpdate_CORPO_ec_codhhcn = True

        ' Starts from the stored description, so the "0" case writes back the existing text. On a
        ' successful lookup, ValCodiceDb supplies the new description.
        Dim sDescr As String = NTSCStr(e.Row("ec_hhdescont"))

        Try
            If e.ProposedValue.ToString <> "0" Then
                If Not oCldBoll.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHCN", "N", sDescr) Then
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 12498118274568814, "Codice contenitore inesistente.")))
                Else
                    If PDB_AttivaCtrlQta Then
                        ' Combines the new container code with the row's current colli, as in
                        ' PDB_CalcolaQuant.
                        e.Row("ec_quant") = PDB_CalcolaQuant(NTSCShort(e.ProposedValue), NTSCDec(e.Row("ec_colli")))
                    End If
                End If
            End If
            e.Row("ec_hhdescont") = sDescr

            BeforeColUpdate_CORPO_ec_codhhcn = True
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                BeforeColUpdate_CORPO_ec_codhhcn = False
            End If
        End Try

    End Function

    '@@@@ Nuovo Codice Aggiunto
    Public Overrides Function CorpoAfterInsert(ByVal nRow As Integer) As Boolean

        ' After a body row is inserted, moves PDB_RigaImpostazioneTPBF past a step whose
        ' tbf_tipoop is "0"; VisuaImpostazioniTPBF labels every other value " - Più righe". It
        ' then refreshes the step label. Example: with steps of tipoop "0" and "1", a row inserted
        ' at step 1 moves the position to 2, and later inserts stay at 2.
        CorpoAfterInsert = MyBase.CorpoAfterInsert(nRow)

        If CorpoAfterInsert Then
            Try
                If PDB_RigaImpostazioneTPBF > 0 Then

                    Dim nRiga As Integer = PDB_RigaImpostazioneTPBF

                    If Not dsImpostazioneTPBF Is Nothing AndAlso dsImpostazioneTPBF.Tables.Contains("TABHHTPBF") Then
                        If Not dsImpostazioneTPBF.Tables("TABHHTPBF").Rows.Count < nRiga Then
                            If NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRiga - 1).Item("tbf_tipoop")) = "0" Then
                                PDB_RigaImpostazioneTPBF += 1
                                ' -1 tells VisuaImpostazioniTPBF to describe the current step
                                ' rather than a row's own step. Once the position has moved past
                                ' the last step, the AGGIMPTPBF text is empty.
                                VisuaImpostazioniTPBF(-1)
                            End If
                        End If
                    End If
                End If

            Catch Err As Exception
                CorpoAfterInsert = False
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' Runs before an imported body row is inserted, and only while dsImpe holds no tables. It
    ''' copies capacity, vasca and calo from the dttEC row whose ec_riga equals the imported
    ''' ec_prriga. ec_hhcuvee is copied as well when ar_hhtipovino is "S". Articles whose
    ''' ar_hhtipoart is not "S" are left untouched.
    ''' </summary>
    Public Overrides Function CorpoImpBeforeInsert(ByRef dttCorpo As System.Data.DataTable, ByVal nRow As Integer) As Boolean

        CorpoImpBeforeInsert = MyBase.CorpoImpBeforeInsert(dttCorpo, nRow)

        If CorpoImpBeforeInsert Then

            Try
                Dim dtrCorpoRiga As System.Data.DataRow = dttCorpo.Rows(nRow)

                If dsImpe.Tables.Count = 0 Then

                    Dim sCodart As String = NTSCStr(dtrCorpoRiga("ec_codart"))
                    Dim sVino As String = ""
                    Dim sTipoVino As String = ""

                    If PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhtipoart", "ar_codart=" & CStrSQL(sCodart), sVino) Then
                        If sVino = "S" Then
                            ' A failed lookup clears sTipoVino, so the cuvee copy below is
                            ' skipped.
                            If Not PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhtipovino", "ar_codart=" & CStrSQL(sCodart), sTipoVino) Then
                                sTipoVino = ""
                            End If
                        End If
                    End If


                    Dim nRiga As Integer = NTSCInt(dtrCorpoRiga("ec_prriga"))
                    Dim dCapacita As Decimal = 0
                    Dim nVasca As Integer = 0
                    Dim dCalo As Decimal = 0
                    Dim sCuvee As String = ""

                    ' Linear scan that takes the first matching row. With no match, wine rows
                    ' receive 0 and "" values, which overwrite whatever the imported row carried.
                    For Each dtrEC As DataRow In dttEC.Rows
                        If NTSCInt(dtrEC("ec_riga")) = nRiga Then
                            dCapacita = NTSCDec(dtrEC("ec_hhcapacita"))
                            nVasca = NTSCInt(dtrEC("ec_hhvasca"))
                            dCalo = NTSCDec(dtrEC("ec_hhcalo"))
                            sCuvee = NTSCStr(dtrEC("ec_hhcuvee"))
                            Exit For
                        End If
                    Next

                    If sVino = "S" Then
                        dtrCorpoRiga("ec_hhcapacita") = dCapacita
                        dtrCorpoRiga("ec_hhvasca") = nVasca
                        dtrCorpoRiga("ec_hhcalo") = dCalo

                        If sTipoVino = "S" Then
                            dtrCorpoRiga("ec_hhcuvee") = sCuvee
                        End If
                    End If
                End If

                ' Reached on every path without an exception, so the result is True even when
                ' nothing was copied.
                CorpoImpBeforeInsert = True

            Catch Err As Exception
                CorpoImpBeforeInsert = False
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Returns the base header check unchanged; the Try contains no statements.
    ''' </summary>
    Public Overrides Function OkTestata() As Boolean

        OkTestata = MyBase.OkTestata()
        If OkTestata Then
            Try

            Catch Err As Exception
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' For rows taken from an order, copies the container code and ec_hhdisbase from the order
    ''' row's mo_ fields. dtrOld must expose those columns, or the copy goes to the error route.
    ''' </summary>
    Public Overrides Function ScriviRigaOrd_Pers(ByRef dtrNew As System.Data.DataRow, ByRef dtrOld As System.Data.DataRow) As Boolean

        ScriviRigaOrd_Pers = MyBase.ScriviRigaOrd_Pers(dtrNew, dtrOld)

        If ScriviRigaOrd_Pers Then
            Try
                dtrNew("ec_codhhcn") = dtrOld("mo_codhhcn")
                dtrNew("ec_hhdisbase") = dtrOld("mo_hhfldisbase")

            Catch err As Exception
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(err, Me, "", oApp.InfoError, "", False))
                Else
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(err, Me, "", oApp.InfoError)))
                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' Same as ScriviRigaOrd_Pers for rows taken from another document: each mm_ field is copied to
    ''' its ec_ counterpart. Both tables must therefore have the matching columns.
    ''' </summary>
    Public Overrides Function ScriviRigaNota_Pers(ByRef dtrNew As System.Data.DataRow, ByRef dtrOld As System.Data.DataRow) As Boolean

        ScriviRigaNota_Pers = MyBase.ScriviRigaNota_Pers(dtrNew, dtrOld)

        If ScriviRigaNota_Pers Then

            Try

                dtrNew("ec_codhhcn") = dtrOld("mm_codhhcn")
                dtrNew("ec_hhdescont") = dtrOld("mm_hhdescont")
                dtrNew("ec_hhdisbase") = dtrOld("mm_hhdisbase")
                dtrNew("ec_hhstarmaf") = dtrOld("mm_hhstarmaf")
                dtrNew("ec_hhcalo") = dtrOld("mm_hhcalo")
                dtrNew("ec_hhcapacita") = dtrOld("mm_hhcapacita")
                dtrNew("ec_hhcuvee") = dtrOld("mm_hhcuvee")
                dtrNew("ec_hhstarfriz") = dtrOld("mm_hhstarfriz")
                dtrNew("ec_hhstarspum") = dtrOld("mm_hhstarspum")
                dtrNew("ec_hhstarfriz") = dtrOld("mm_hhstarfriz")
                dtrNew("ec_hhstarmcr") = dtrOld("mm_hhstarmcr")
                dtrNew("ec_hhnatcolli") = dtrOld("mm_hhnatcolli")
                dtrNew("ec_hhmanip") = dtrOld("mm_hhmanip")
                dtrNew("ec_hhzonavit") = dtrOld("mm_hhzonavit")
                dtrNew("ec_hhmanip") = dtrOld("mm_hhmanip")
                dtrNew("ec_hhparmcr") = dtrOld("mm_hhparmcr")

            Catch err As Exception
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(err, Me, "", oApp.InfoError, "", False))
                Else
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(err, Me, "", oApp.InfoError)))
                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' Reads the header account from ANAGRA. Returns PDB_ADDEBITOVUOTI when an_vuoti is "S", and
    ''' PDB_VUOTIDEPOSITO otherwise, including when the account is missing or the filter returns
    ''' more than one row. Each call is a database read. PDB_LetturaSaldiVuoti calls it once per
    ''' balance row, and PDB_InserVuotoCastelletto once per call.
    ''' </summary>
    Public Overridable Function TestClienteVuoti() As String

        TestClienteVuoti = PDB_VUOTIDEPOSITO

        Dim lConto As Int32 = 0
        Try

            lConto = NTSCInt(dttET.Rows(0).Item("et_conto"))

            Dim dsRecord As DataSet = Nothing
            Dim strFiltro As String = String.Format("an_conto = {0}", lConto)

            oCldBoll.LeggiTabellaSemplice(strDittaCorrente, "ANAGRA", dsRecord, False, strFiltro)

            If dsRecord.Tables(0).Rows.Count = 1 Then
                If NTSCStr(dsRecord.Tables(0).Rows(0).Item("an_vuoti")) = "S" Then
                    TestClienteVuoti = PDB_ADDEBITOVUOTI
                Else
                    TestClienteVuoti = PDB_VUOTIDEPOSITO
                End If
            End If


        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try
    End Function

    ''' <summary>
    ''' After the base creates a new document, sets et_codhhtd from the single TABHHDIBE record with
    ''' tb_coddibe 1, reading the column chosen by document type. It then clears et_codhhod and
    ''' seeds defaults in the xx_hh header fields.
    ''' </summary>
    Public Overrides Function NuovoDocumento(ByVal strDitta As String, ByVal strTipoDoc As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer) As Boolean


        NuovoDocumento = MyBase.NuovoDocumento(strDitta, strTipoDoc, nAnno, strSerie, lNumdoc)
        If NuovoDocumento Then
            Try

                Dim strCampoCodtd As String = ""

                ' Maps the document type letter to a TABHHDIBE column; e.g. "M" reads tb_codddtri.
                ' A type not listed, such as "K", leaves strCampoCodtd empty and et_codhhtd as the
                ' base set it.
                Select Case strTipoDoc
                    Case "A"
                        strCampoCodtd = "tb_codfiem"
                    Case "B"
                        strCampoCodtd = "tb_codddtem"
                    Case "C"
                        strCampoCodtd = "tb_codcorem"
                    Case "E"
                        strCampoCodtd = "tb_codnadem"
                    Case "J"
                        strCampoCodtd = "tb_codnacri"
                    Case "L"
                        strCampoCodtd = "tb_codfiri"
                    Case "M"
                        strCampoCodtd = "tb_codddtri"
                    Case "N"
                        strCampoCodtd = "tb_codnacem"

                    Case "T"
                        strCampoCodtd = "tb_codcp"
                    Case "U"
                        strCampoCodtd = "tb_codsp"
                    Case "W"
                        strCampoCodtd = "tb_codnp"
                    Case "Z"
                        strCampoCodtd = "tb_codbmi"

                    Case Else
                        strCampoCodtd = ""
                End Select


                If strCampoCodtd > "" Then
                    Dim dsDB As DataSet = Nothing
                    Dim strSel As String = "tb_coddibe = 1"

                    oCldBoll.LeggiTabellaSemplice(strDittaCorrente, "TABHHDIBE", dsDB, False, strSel)

                    ' Only a single matching record is used; none or several leave et_codhhtd
                    ' unchanged.
                    If dsDB.Tables(0).Rows.Count = 1 Then
                        dttET.Rows(0).Item("et_codhhtd") = dsDB.Tables(0).Rows(0).Item(strCampoCodtd)
                    End If
                End If

                dttET.Rows(0).Item("et_codhhod") = ""

                ' Every header row receives these defaults. The values for xx_hhumtrasporto,
                ' xx_hhduratatrasporto, xx_hhresponsabile, xx_hhtrasportomod,
                ' xx_hhtipologiaspeditore, xx_hhtrasportounita and xx_hhtrasportolingua already
                ' pass the matching VerificaDatiEAD checks. Carrier name, address, CAP, city and
                ' plate start blank and must be filled, partly by BeforeColUpdate_TESTA_et_vettor.
                For Each dtrTESTA As DataRow In dttET.Rows

                    With dtrTESTA
                        .Item("xx_hhalffat") = " "
                        .Item("xx_hhnumfat") = 0
                        ' xx_hhdatacalce receives the same base date that
                        ' BeforeColUpdate_TESTA_xx_hhdatachiusura treats as an empty date.
                        .Item("xx_hhdatacalce") = NTSCDate("01/01/1900")
                        .Item("xx_hhcons1") = " "
                        .Item("xx_hhcons2") = " "
                        .Item("xx_hhcons3") = " "
                        .Item("xx_hhdurata") = " "
                        .Item("xx_hhfirma") = " "
                        .Item("xx_hhcittasped") = " "
                        .Item("xx_hhaltridati") = " "
                        .Item("xx_hhnumeroarc") = ""
                        .Item("xx_hhumtrasporto") = "D"
                        .Item("xx_hhduratatrasporto") = 5
                        .Item("xx_hhresponsabile") = 1
                        .Item("xx_hhtrasportomod") = 3
                        .Item("xx_hhtrasportopiva") = ""
                        .Item("xx_hhtrasportodenominazione") = ""
                        .Item("xx_hhtrasportoindirizzo") = ""
                        .Item("xx_hhtrasportoncivico") = ""
                        .Item("xx_hhtrasportocap") = ""
                        .Item("xx_hhtrasportocitta") = ""
                        .Item("xx_hhtrasportolingua") = "it"
                        .Item("xx_hhtipologiaspeditore") = 1
                        .Item("xx_hhtrasportounita") = 2
                        .Item("xx_hhtrasportotarga") = ""
                        .Item("xx_hhesitospedizione") = 0
                    End With


                Next

            Catch Err As Exception
                NuovoDocumento = True
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' Loads per-company settings after the base, and must run before the hooks that read these
    ''' fields. Flags pass through CBool, so a stored "-1" or "1" becomes True and "0" False. A
    ''' non-numeric text other than True or False would throw and go to the caller.
    ''' </summary>
    Public Overrides Sub LeggiRegistro()
        MyBase.LeggiRegistro()
        PDB_AttivaCtrlQta = CBool(Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_AttivaCtrlQta", "0", " ", "-1"))
        PDB_AttivaCtrlProvv = CBool(Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_AttivaCtrlProvv", "0", " ", "0"))
        PDB_AttivaVuoti = CBool(Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_AttivaVuoti", "0", " ", "0"))
        PDB_AttivaCMR = CBool(Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_AttivaCMR", "0", " ", "0"))
        PDB_PromozionePunti = CBool(Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_PromozionePunti", "0", " ", "0"))
        PDB_ArticoloCauzione = Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_ArticoloCauzione", "", " ", "")
        ' PDB_TipoBFImb comes from a different section (BS15HHRI, key PDB_TipoBollaFattura). A
        ' stored "0" is replaced by "40".
        PDB_TipoBFImb = Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BS15HHRI", "Opzioni", ".", "PDB_TipoBollaFattura", "0", " ", "40")
        If PDB_TipoBFImb = "0" Then PDB_TipoBFImb = "40"
        PDB_TipoImballaggioEAD = Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_TipoImballaggioEAD", "", " ", "BS")
        PDB_CartellaProgrammaAccise = Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_CartellaProgrammaAccise", "", " ", "")
        PDB_SerieDraftEAD = Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_SerieDraftEAD", "", " ", "")
        PDB_MostoConcentratoCC = NTSCShort(Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_MostoConcentratoCC", "0", " ", "0"))
        PDB_MostoConcentratoCS = NTSCShort(Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_MostoConcentratoCS", "0", " ", "0"))
        ' Numeric settings are converted with NTSCShort and NTSCDec; the percentage passes "95" as
        ' its default argument.
        PDB_MostoConcentratoPercProduzione = NTSCDec(Me.oCldBoll.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_MostoConcentratoPercProduzione", "95", " ", "95"))
    End Sub

    ''' <summary>
    ''' Returns the container's pieces times colli, reading tb_pezzi for the code from TABHHCN. Code
    ''' 0, an unknown code or more than one match all give 0. Example: tb_pezzi 12 and colli 2.5
    ''' give 30.
    ''' </summary>
    Public Overridable Function PDB_CalcolaQuant(codhhcn As Short, colli As Decimal) As Decimal

        PDB_CalcolaQuant = 0

        Dim lContenitori As Integer = 0

        Try
            If codhhcn = 0 Then
                PDB_CalcolaQuant = 0
            Else

                Dim dsRecord As DataSet = Nothing
                Dim strFiltro As String = String.Format("tb_codhhcn = {0}", codhhcn)

                oCldBoll.LeggiTabellaSemplice(strDittaCorrente, "TABHHCN", dsRecord, False, strFiltro)

                If dsRecord.Tables(0).Rows.Count = 1 Then
                    lContenitori = NTSCInt(dsRecord.Tables(0).Rows(0).Item("tb_pezzi"))

                    PDB_CalcolaQuant = lContenitori * colli
                End If

            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                PDB_CalcolaQuant = 0
            End If
        End Try
    End Function

    ''' <summary>
    ''' Runs the vuoti pass before the base totals. The pass empties the ten slots, reloads balances
    ''' and document movements, and adds the vuoti of each body row. For charged customers it also
    ''' rebuilds the PDB_ArticoloCauzione row. The base CalcolaTotali runs only when the pass
    ''' succeeded, so a missing deposit article stops the totals.
    ''' </summary>
    Public Overrides Function CalcolaTotali(ByRef oTestata As CLELBMENU.OutTestata) As Boolean

        Dim bOk As Boolean = True

        Try

            '@@@@ Gestione vuoti 09.13
            If PDB_AttivaVuoti Then
                If NTSCStr(dttET.Rows(0).Item("et_tipork")) Like PDB_TIPIDOCUMENTO Then
                    ' Order matters. PDB_AzzeraVuoti empties the slots so that PDB_CaricaVuoti and
                    ' PDB_TrovaVuoto fill them from slot 1 with no leftovers from an earlier run.
                    ' Without it, quantities and balances would be added a second time.
                    PDB_AzzeraVuoti()
                    PDB_CaricaVuoti()
                    For Each dtrEC As DataRow In dttEC.Rows
                        ' bStorna is always False here, so every row adds to the delivered counts.
                        ' An existing deposit row goes through this loop as well, and changes
                        ' slots only if its article is flagged ar_hhvuoto or has flagged
                        ' components.
                        PDB_TrovaVuoto(NTSCStr(dtrEC("ec_codart")), NTSCDec(dtrEC("ec_quant")), False, NTSCShort(dtrEC("ec_codhhcn")), NTSCDec(dtrEC("ec_colli")))
                    Next
                    ' Only charged customers get a deposit row. For deposit customers the slots
                    ' are still filled, but no row is added and bOk stays True.
                    Select Case TestClienteVuoti()
                        Case PDB_ADDEBITOVUOTI
                            Dim bAddebitoCauzione As Boolean = PDB_CalcoloCauzione()
                            '@@@@@ Workaround-bAddebitoCauzione Corretta la condizione
                            If Not bAddebitoCauzione Then bOk = False
                    End Select

                End If
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                bOk = False
            End If
        End Try

        'gestione dell'avvio delle regole (16.00) e del calcolo del rischio (22.00)
        If bOk Then
            ' Skipped when the vuoti pass failed; CalcolaTotali then returns False without running
            ' the base totals.
            bOk = MyBase.CalcolaTotali(oTestata)
        End If

        CalcolaTotali = bOk

    End Function

    ''' <summary>
    ''' Replaces the deposit line. It asks the event handler to delete the first existing
    ''' PDB_ArticoloCauzione row, then appends one row priced at the net value of the ten slots.
    ''' Returns False when the deposit article is missing or the new row cannot be saved.
    ''' </summary>
    Public Overridable Function PDB_CalcoloCauzione() As Boolean

        PDB_CalcoloCauzione = True

        Try
            Dim dPRZCauz As Decimal
            Dim i As Integer
            Dim lRow As Integer

            Dim dtrNew As DataRow

            If PDB_VerificaArticoloCauzione() = False Then

                PDB_CalcoloCauzione = False

            Else

                For lRow = 0 To dttEC.Rows.Count - 1
                    dtrNew = dttEC.Rows(lRow)
                    ' Only the first matching row is reported through ELIMINACAU, sent as its
                    ' index followed by "|". The removal is left to the event's handler, and the
                    ' index refers to dttEC as it stands at this point.
                    If NTSCStr(dtrNew("ec_codart")) = PDB_ArticoloCauzione Then
                        '@@@@ EliminaCauzione 8.49
                        MyBase.ThrowRemoteEvent(New NTSEventArgs("ELIMINACAU", lRow.ToString & "|"))
                        Exit For
                    End If
                Next

                dPRZCauz = 0
                ' Sums (tm_hhconsvuoto − tm_hhresovuoto) × tm_hhprzvuoto over the ten slots.
                ' Example: slot 1 with 12 delivered, 4 returned and price 0.50 gives 4.00; slot 2
                ' with 0 delivered, 3 returned and price 1.00 gives −3.00; the total is 1.00.
                For i = 1 To 10
                    dPRZCauz += (NTSCDec(dttETC.Rows(0).Item("tm_hhconsvuoto" & i.ToString)) * NTSCDec(dttETC.Rows(0).Item("tm_hhprzvuoto" & i.ToString)))
                    dPRZCauz -= (NTSCDec(dttETC.Rows(0).Item("tm_hhresovuoto" & i.ToString)) * NTSCDec(dttETC.Rows(0).Item("tm_hhprzvuoto" & i.ToString)))
                Next

                ' For et_tipork "N" the sign is flipped, so the same slot values produce the
                ' opposite amount.
                If NTSCStr(dttET.Rows(0).Item("et_tipork")) = "N" Then
                    dPRZCauz = dPRZCauz * -1
                End If

                ' A positive total and a negative total build the same row with the signed price.
                ' A total of exactly 0 adds no row.
                If dPRZCauz > 0 Then

                    dttEC.Rows.Add(dttEC.NewRow)
                    dtrNew = dttEC.Rows(dttEC.Rows.Count - 1)

                    dtrNew("codditt") = "."
                    dtrNew("codditt") = strDittaCorrente
                    dtrNew("ec_codart") = PDB_ArticoloCauzione
                    dtrNew("ec_colli") = 0
                    dtrNew("ec_quant") = 1

                    ' ec_prezvalc receives the amount only when et_valuta is positive; ec_prezzo
                    ' always receives it.
                    If NTSCInt(dttET.Rows(0).Item("et_valuta")) > 0 Then
                        dtrNew("ec_prezvalc") = dPRZCauz
                    End If
                    dtrNew("ec_prezzo") = dPRZCauz
                    dtrNew("ec_prelist") = 0
                    dtrNew("ec_scont1") = 0
                    dtrNew("ec_scont2") = 0
                    dtrNew("ec_scont3") = 0
                    dtrNew("ec_scont4") = 0
                    dtrNew("ec_scont5") = 0
                    dtrNew("ec_scont6") = 0
                    dtrNew("ec_provv") = 0
                    dtrNew("ec_provv2") = 0
                    ' RecordSalva validates the appended last row. If it fails, the row is deleted
                    ' so no half-built deposit row remains, and the False result stops
                    ' CalcolaTotali.
                    If Not Me.RecordSalva(dttEC.Rows.Count - 1, False) Then
                        dttEC.Rows(dttEC.Rows.Count - 1).Delete()
                        PDB_CalcoloCauzione = False
                    End If
                End If

                If dPRZCauz < 0 Then

                    dttEC.Rows.Add(dttEC.NewRow)
                    dtrNew = dttEC.Rows(dttEC.Rows.Count - 1)

                    dtrNew("codditt") = "."
                    dtrNew("codditt") = strDittaCorrente
                    dtrNew("ec_codart") = PDB_ArticoloCauzione
                    dtrNew("ec_colli") = 0
                    dtrNew("ec_quant") = 1

                    If NTSCInt(dttET.Rows(0).Item("et_valuta")) > 0 Then
                        dtrNew("ec_prezvalc") = dPRZCauz
                    End If
                    dtrNew("ec_prezzo") = dPRZCauz
                    dtrNew("ec_prelist") = 0
                    dtrNew("ec_scont1") = 0
                    dtrNew("ec_scont2") = 0
                    dtrNew("ec_scont3") = 0
                    dtrNew("ec_scont4") = 0
                    dtrNew("ec_scont5") = 0
                    dtrNew("ec_scont6") = 0
                    dtrNew("ec_provv") = 0
                    dtrNew("ec_provv2") = 0
                    If Not Me.RecordSalva(dttEC.Rows.Count - 1, False) Then
                        dttEC.Rows(dttEC.Rows.Count - 1).Delete()
                        PDB_CalcoloCauzione = False
                    End If
                End If
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                PDB_CalcoloCauzione = False
            End If
        End Try
    End Function


    ''' <summary>
    ''' Succeeds only when PDB_ArticoloCauzione is set and ARTICO returns exactly one row with a
    ''' non-empty ar_descr. An article with a blank description is therefore treated as missing.
    ''' Every failure raises the message that points to the registry key.
    ''' </summary>
    Public Overridable Function PDB_VerificaArticoloCauzione() As Boolean

        PDB_VerificaArticoloCauzione = True

        Dim strValore As String
        Try

            ' se codice articolo cauzione non definito non faccio niente
            If PDB_ArticoloCauzione = "" Then
                PDB_VerificaArticoloCauzione = False
            Else
                strValore = ""
                PDB_vCampo(strDittaCorrente, "ARTICO", "ar_descr", "ar_codart=" & CStrSQL(PDB_ArticoloCauzione), strValore)
                PDB_VerificaArticoloCauzione = (strValore <> "")
            End If

            If Not PDB_VerificaArticoloCauzione Then

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679562036875785, "Codice articolo cauzione non trovato. Non è possibile addebitare la cauzione al cliente. Il codice articolo deve essere specificato nel registro di Business (PDB_ArticoloCauzione)")))

            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                PDB_VerificaArticoloCauzione = False
            End If
        End Try

    End Function

    ''' <summary>
    ''' Blanks code, description and price, and zeroes the previous balance and the delivered count,
    ''' in all ten dttETC slots. tm_hhresovuoto is not touched, so returns entered by the user
    ''' survive a recalculation.
    ''' </summary>
    Public Overridable Sub PDB_AzzeraVuoti()
        Dim lVuoto As Integer = 0
        Try
            For lVuoto = 1 To 10
                dttETC.Rows(0).Item("tm_hhvuoto" & lVuoto.ToString) = ""
                dttETC.Rows(0).Item("tm_hhdesvuoto" & lVuoto.ToString) = ""
                dttETC.Rows(0).Item("tm_hhprzvuoto" & lVuoto.ToString) = 0
                dttETC.Rows(0).Item("tm_hhprecvuoto" & lVuoto.ToString) = 0
                dttETC.Rows(0).Item("tm_hhconsvuoto" & lVuoto.ToString) = 0
            Next

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try

    End Sub

    ''' <summary>
    ''' First fills the slots with the customer's balances through PDB_LetturaSaldiVuoti. It then
    ''' adds this document's own vuoti movements, read by tipork, anno, serie and numdoc. mvv_prezzo
    ''' overwrites the slot price. Only tm_hhprecvuoto is adjusted; delivered counts are left to
    ''' PDB_TrovaVuoto.
    ''' </summary>
    Public Overridable Sub PDB_CaricaVuoti()

        '@@@@@ 3c) carica vuoti

        Dim tb As New DataTable
        Dim nVuoto As Integer

        Try
            PDB_LetturaSaldiVuoti()

            If CType(Me.oCldBoll, CLHVEBOLL).PDB_LetturaVuotiDocumento(strDittaCorrente, NTSCStr(dttET.Rows(0).Item("et_tipork")), NTSCInt(dttET.Rows(0).Item("et_anno")), NTSCStr(dttET.Rows(0).Item("et_serie")), NTSCInt(dttET.Rows(0).Item("et_numdoc")), tb) Then
                For Each dtrVUOTI As DataRow In tb.Rows
                    For nVuoto = 1 To 10
                        ' Uses the first slot that is blank or already holds the code. After
                        ' PDB_AzzeraVuoti, slots fill in order from 1, so the used slots are
                        ' contiguous and a code is never placed twice. If all ten slots hold other
                        ' codes, the movement is dropped without a message.
                        If NTSCStr(dttETC.Rows(0).Item("tm_hhvuoto" & nVuoto.ToString)).Trim = "" _
                        Or NTSCStr(dttETC.Rows(0).Item("tm_hhvuoto" & nVuoto.ToString)) = NTSCStr(dtrVUOTI.Item("mvv_codart")) Then
                            dttETC.Rows(0).Item("tm_hhvuoto" & nVuoto.ToString) = NTSCStr(dtrVUOTI.Item("mvv_codart"))
                            Dim sDescart As String = ""
                            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_descr", "ar_codart=" & CStrSQL(NTSCStr(dtrVUOTI.Item("mvv_codart"))), sDescart)
                            dttETC.Rows(0).Item("tm_hhdesvuoto" & nVuoto.ToString) = sDescart
                            dttETC.Rows(0).Item("tm_hhprzvuoto" & nVuoto.ToString) = NTSCDec(dtrVUOTI.Item("mvv_prezzo"))
                            ' Example: with a balance loaded as 5, a "C" movement of 2 leaves 3,
                            ' while any other type of movement of 2 gives 7.
                            If NTSCStr(dtrVUOTI.Item("mvv_tipo")) = "C" Then
                                dttETC.Rows(0).Item("tm_hhprecvuoto" & nVuoto.ToString) = NTSCDec(dttETC.Rows(0).Item("tm_hhprecvuoto" & nVuoto.ToString)) - NTSCDec(dtrVUOTI.Item("mvv_quant"))
                            Else
                                dttETC.Rows(0).Item("tm_hhprecvuoto" & nVuoto.ToString) = NTSCDec(dttETC.Rows(0).Item("tm_hhprecvuoto" & nVuoto.ToString)) + NTSCDec(dtrVUOTI.Item("mvv_quant"))
                            End If
                            ' Setting the loop variable to 11 ends the For after this pass,
                            ' because Next raises it to 12, past the bound of 10.
                            nVuoto = 11
                        End If
                    Next
                Next
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try
    End Sub

    ''' <summary>
    ''' Reads per-article balances for the header account (columns sv_codart and Saldo) and adds
    ''' each Saldo to tm_hhprecvuoto of that article's slot. For charged customers, the slot price
    ''' comes from the commercial conditions for that article with the balance as quantity.
    ''' Otherwise the price is 0.
    ''' </summary>
    Public Overridable Sub PDB_LetturaSaldiVuoti()

        '@@@@ service 09.33
        'Carica in base al conto il saldo dei vuoti
        'nella tabella TM_VUOTI mette tutti i vuoti caricati

        Dim tb As New DataTable
        Dim nVuoto As Integer
        Dim lPRZ As Decimal = 0
        Dim lPRZCauz As Decimal = 0
        Dim nRow As Integer = 0
        Dim bOk As String = "N"

        Try
            If CType(Me.oCldBoll, CLHVEBOLL).PDB_LetturaSaldiVuoti(strDittaCorrente, NTSCInt(dttET.Rows(0).Item("et_conto")), tb) Then

                For Each dtrVuoti As DataRow In tb.Rows

                    lPRZ = 0
                    lPRZCauz = 0
                    nRow = 0
                    bOk = "N"

                    ' Evaluated for every balance row, each time with its own ANAGRA read; the
                    ' account is fixed, so the answer is the same for every row.
                    If TestClienteVuoti() = PDB_ADDEBITOVUOTI Then

                        Dim objCondizioni As New NTSCondCommerciali
                        objCondizioni.bCalcolaPrezzo = True
                        objCondizioni.Input.strCodart = NTSCStr(dtrVuoti("sv_codart"))
                        objCondizioni.Input.nCodlavo = 0
                        objCondizioni.Input.lConto = NTSCInt(dttET.Rows(0).Item("et_conto"))
                        objCondizioni.Input.nListino = NTSCInt(dttET.Rows(0).Item("et_listino"))
                        objCondizioni.Input.strUnmis = ""
                        objCondizioni.Input.bPrezziPerUnmis = False
                        objCondizioni.Input.bConsideraPrezziUnmis = False
                        objCondizioni.Input.nFase = 0
                        objCondizioni.Input.strTipoval = "P"
                        objCondizioni.Input.bConspromo = True
                        objCondizioni.Input.nCodpromo = 0
                        objCondizioni.Input.lLotto = 0
                        objCondizioni.Input.dtDatdoc = NTSCDate(dttET.Rows(0).Item("et_datdoc"))
                        objCondizioni.Input.nCodvalu = NTSCInt(dttET.Rows(0).Item("et_valuta"))
                        objCondizioni.Input.dQuant = NTSCDec(dtrVuoti.Item("Saldo"))
                        objCondizioni.Input.dDivisorePrezzo = 1
                        objCondizioni.Input.strDitta = strDittaCorrente

                        ' A failed condition lookup gives price 0 rather than an error.
                        If Not CType(oCleComm, CLELBMENU).CercaCondCommerciali(objCondizioni) Then
                            lPRZ = 0
                        Else
                            lPRZ = objCondizioni.OutputPrezzo.dPrezzo
                        End If

                    End If

                    For nVuoto = 1 To 10

                        If NTSCStr(dttETC.Rows(0).Item("tm_hhvuoto" & nVuoto.ToString)).Trim = "" _
                            Or NTSCStr(dttETC.Rows(0).Item("tm_hhvuoto" & nVuoto.ToString)) = NTSCStr(dtrVuoti.Item("sv_codart")) Then

                            dttETC.Rows(0).Item("tm_hhvuoto" & nVuoto.ToString) = NTSCStr(dtrVuoti.Item("sv_codart"))
                            Dim sDescart As String = ""
                            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_descr", "ar_codart=" & CStrSQL(NTSCStr(dtrVuoti.Item("sv_codart"))), sDescart)
                            dttETC.Rows(0).Item("tm_hhdesvuoto" & nVuoto.ToString) = sDescart
                            ' The price overwrites any earlier one in the slot. Later writers
                            ' replace it: PDB_CaricaVuoti with mvv_prezzo, and
                            ' PDB_InserVuotoCastelletto with its own lookup.
                            dttETC.Rows(0).Item("tm_hhprzvuoto" & nVuoto.ToString) = lPRZ
                            dttETC.Rows(0).Item("tm_hhprecvuoto" & nVuoto.ToString) = NTSCDec(dttETC.Rows(0).Item("tm_hhprecvuoto" & nVuoto.ToString)) + NTSCDec(dtrVuoti.Item("Saldo"))
                            nVuoto = 11

                        End If

                    Next

                Next
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try
    End Sub

    ''' <summary>
    ''' Adds the vuoti implied by one body row. An article flagged ar_hhvuoto "S" counts itself with
    ''' dQtaArt; otherwise its bill of materials is searched for flagged components. A positive
    ''' container code also adds the container's article with the colli count. Example: quantity 24,
    ''' container code 3 whose article is flagged, and colli 4 give that container article 4 more
    ''' delivered.
    ''' </summary>
    Public Overridable Sub PDB_TrovaVuoto(strCodart As String, dQtaArt As Decimal, bStorna As Boolean, intContenitore As Integer, dColli As Decimal)

        Try

            Dim dQtaTotArt As Decimal = dQtaArt
            Dim sValore As String = ""

            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhvuoto", "ar_codart=" & CStrSQL(strCodart), sValore)

            If sValore = "S" Then
                PDB_InserVuotoCastelletto(strCodart, dQtaTotArt, bStorna)
            Else
                PDB_ScorreDistintaBase(strCodart, dQtaTotArt, bStorna)
            End If

            If intContenitore > 0 Then
                'Query per prelevare codice prodotto x contenitore 
                Dim sPrdOnCont As String = ""
                ' The container's article is counted only if it is flagged itself. A blank
                ' tb_codart matches no article and adds nothing.
                PDB_vCampo(strDittaCorrente, "TABHHCN", "tb_codart", "tb_codhhcn=" & intContenitore.ToString, sPrdOnCont)
                sValore = ""
                PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhvuoto", "ar_codart=" & CStrSQL(sPrdOnCont), sValore)
                If sValore = "S" Then
                    PDB_InserVuotoCastelletto(sPrdOnCont, dColli, bStorna)
                End If
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try
    End Sub

    ''' <summary>
    ''' Walks the bill of materials of strCodart recursively through TrattaDbDoc_TrovaFiglieLav, at
    ''' the document date and for quantity dQta. Each child in md_codfigli that is flagged
    ''' ar_hhvuoto is added with md_quant, and each unflagged child is expanded in turn. There is no
    ''' Try here, so errors reach PDB_TrovaVuoto's handler.
    ''' </summary>
    Private Sub PDB_ScorreDistintaBase(strCodart As String, dQta As Decimal, bStorna As Boolean)

        Dim sEsiste As String = ""

        Dim dt As New DataTable
        Dim dt2 As New DataTable
        Dim sError As String = ""
        Dim i As Integer = 0
        Dim dQtaRis As Decimal = 0
        Dim nRis1 As Integer = 0
        Dim nRis2 As Integer = 0
        Dim nRis3 As Integer = 0
        Dim nRis4 As Integer = 0

        With CType(oCleComm, CLELBMENU)
            If .TrattaDbDoc_TrovaFiglieLav(dt, dt2, gstrTipoArtConf, gbUsaFiltroCommessa,
                                            gbRiportaFasiFantasmi, gbUsaFiltroPadre,
                                            strDittaCorrente, sError, strCodart, 0, 1,
                                            NTSCDate(dttET.Rows(0).Item("et_datdoc")), 0, " ", 0,
                                            NTSCDate(dttET.Rows(0).Item("et_datdoc")), dQta, dQta, 0, "", 0, i,
                                            dQtaRis, "N", "", "", 0, nRis1, nRis2, nRis3, nRis4,
                                            False, "", "", 0, 0, "", "") Then
                For Each dtr As DataRow In dt.Rows
                    ' sEsiste starts at "N", and the string PDB_vCampo leaves it untouched when
                    ' the child is not in ARTICO. An unknown child is therefore expanded rather
                    ' than counted.
                    sEsiste = "N"
                    PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhvuoto", "ar_codart=" & CStrSQL(dtr.Item("md_codfigli")), sEsiste)
                    If sEsiste = "S" Then
                        PDB_InserVuotoCastelletto(NTSCStr(dtr.Item("md_codfigli")), NTSCDec(dtr.Item("md_quant")), bStorna)
                    Else
                        PDB_ScorreDistintaBase(NTSCStr(dtr.Item("md_codfigli")), NTSCDec(dtr.Item("md_quant")), bStorna)
                    End If
                Next
            ElseIf sError <> "" Then
                MyBase.ThrowRemoteEvent(New NTSEventArgs("", sError))
            End If
        End With
    End Sub

    ''' <summary>
    ''' Adds dQtaArt to the delivered count in the slot for strCodart, and sets that slot's code,
    ''' description and price. Documents of type "N" are skipped entirely. With bStorna True no slot
    ''' changes, although the price lookup still runs.
    ''' </summary>
    Public Sub PDB_InserVuotoCastelletto(strCodart As String, dQtaArt As Decimal, bStorna As Boolean)

        Try

            Dim nVuoto As Integer
            Dim dPrzVuoto As Decimal = 0
            Dim dPRZCauz As Decimal = 0
            Dim nRow As Integer = 0
            Dim bOk As String = ""

            If NTSCStr(dttET.Rows(0).Item("et_tipork")) <> "N" Then

                dPrzVuoto = 0
                dPRZCauz = 0
                nRow = 0

                ' The price comes from the commercial conditions, with dQtaArt as quantity, only
                ' for charged customers. Otherwise it is 0, which still overwrites the slot price
                ' below.
                If TestClienteVuoti() = PDB_ADDEBITOVUOTI Then

                    Dim objCondizioni As New NTSCondCommerciali
                    objCondizioni.bCalcolaPrezzo = True
                    objCondizioni.Input.strCodart = strCodart
                    objCondizioni.Input.nCodlavo = 0
                    objCondizioni.Input.lConto = NTSCInt(dttET.Rows(0).Item("et_conto"))
                    objCondizioni.Input.nListino = NTSCInt(dttET.Rows(0).Item("et_listino"))
                    objCondizioni.Input.strUnmis = ""
                    objCondizioni.Input.bPrezziPerUnmis = False
                    objCondizioni.Input.bConsideraPrezziUnmis = False
                    objCondizioni.Input.nFase = 0
                    objCondizioni.Input.strTipoval = "P"
                    objCondizioni.Input.bConspromo = True
                    objCondizioni.Input.nCodpromo = 0
                    objCondizioni.Input.lLotto = 0
                    objCondizioni.Input.dtDatdoc = NTSCDate(dttET.Rows(0).Item("et_datdoc"))
                    objCondizioni.Input.nCodvalu = NTSCInt(dttET.Rows(0).Item("et_valuta"))
                    objCondizioni.Input.dQuant = dQtaArt
                    objCondizioni.Input.dDivisorePrezzo = 1
                    objCondizioni.Input.strDitta = strDittaCorrente

                    If Not CType(oCleComm, CLELBMENU).CercaCondCommerciali(objCondizioni) Then
                        dPrzVuoto = 0
                    Else
                        dPrzVuoto = objCondizioni.OutputPrezzo.dPrezzo
                    End If
                End If

                If Not bStorna Then

                    For nVuoto = 1 To 10

                        If NTSCStr(dttETC.Rows(0).Item("tm_hhvuoto" & nVuoto.ToString)).Trim = "" _
                            Or NTSCStr(dttETC.Rows(0).Item("tm_hhvuoto" & nVuoto.ToString)) = strCodart Then

                            dttETC.Rows(0).Item("tm_hhvuoto" & nVuoto.ToString) = strCodart
                            Dim sDescart As String = ""
                            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_descr", "ar_codart=" & CStrSQL(strCodart), sDescart)
                            dttETC.Rows(0).Item("tm_hhdesvuoto" & nVuoto.ToString) = sDescart
                            dttETC.Rows(0).Item("tm_hhprzvuoto" & nVuoto.ToString) = dPrzVuoto
                            ' Counts accumulate across rows: two rows adding 6 and 4 of the same
                            ' code leave tm_hhconsvuoto at 10 in one slot.
                            dttETC.Rows(0).Item("tm_hhconsvuoto" & nVuoto.ToString) = NTSCDec(dttETC.Rows(0).Item("tm_hhconsvuoto" & nVuoto.ToString)) + dQtaArt
                            nVuoto = 11

                        End If

                    Next

                End If
            End If


        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns True and the text of the field when exactly one row matches and the field is not
    ''' Nothing. When no single row matches, it returns False and leaves sValore unchanged. When the
    ''' field is Nothing, it returns False with "". Callers depend on the unchanged case and set
    ''' their defaults first.
    ''' </summary>
    Public Overridable Function PDB_vCampo(ByVal sDitta As String, ByVal sTabella As String, ByVal sCampo As String, ByVal sCondizione As String, ByRef sValore As String) As Boolean

        PDB_vCampo = False

        Dim oValore As Object = Nothing

        ' oValore is declared Object, so overload resolution picks the Object version below
        ' instead of calling this method again.
        PDB_vCampo = PDB_vCampo(sDitta, sTabella, sCampo, sCondizione, oValore)

        If PDB_vCampo Then
            Try
                If oValore Is Nothing Then
                    sValore = ""
                    PDB_vCampo = False
                Else
                    sValore = NTSCStr(oValore)
                    PDB_vCampo = True
                End If
            Catch Err As Exception
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                    PDB_vCampo = False
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Works like the string version, except that a non-numeric value gives 0 and still returns
    ''' True. True therefore does not guarantee a meaningful number, and callers that start at 0
    ''' cannot tell these cases apart.
    ''' </summary>
    Public Overridable Function PDB_vCampo(ByVal sDitta As String, ByVal sTabella As String, ByVal sCampo As String, ByVal sCondizione As String, ByRef sValore As Decimal) As Boolean

        PDB_vCampo = False

        Dim oValore As Object = Nothing

        PDB_vCampo = PDB_vCampo(sDitta, sTabella, sCampo, sCondizione, oValore)

        If PDB_vCampo Then
            Try
                If oValore Is Nothing Then
                    sValore = 0D
                    PDB_vCampo = False
                Else
                    If IsNumeric(oValore) Then
                        sValore = NTSCDec(oValore)
                    Else
                        sValore = 0D
                    End If
                    PDB_vCampo = True
                End If
            Catch Err As Exception
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                    PDB_vCampo = False
                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Reads sTabella with the caller's filter and returns the field from the single row. Zero rows
    ''' or several rows return False and leave oValore unchanged. The filter is used as given, so
    ''' string values must be quoted by the caller, as the other methods do with CStrSQL.
    ''' </summary>
    Public Overridable Function PDB_vCampo(ByVal sDitta As String, ByVal sTabella As String, ByVal sCampo As String, ByVal sCondizione As String, ByRef oValore As Object) As Boolean

        PDB_vCampo = False

        Try
            Dim dsRecord As DataSet = Nothing

            oCldBoll.LeggiTabellaSemplice(sDitta, sTabella, dsRecord, False, sCondizione)

            If dsRecord.Tables(0).Rows.Count = 1 Then
                oValore = dsRecord.Tables(0).Rows(0).Item(sCampo)
                PDB_vCampo = True
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                PDB_vCampo = False
            End If
        End Try
    End Function
    '@@@@ Nuovo Codice Aggiunto

    '@@@@ service promozione punti 22.30
    Public Overrides Function SalvaDocumento(ByVal strState As String) As Boolean

        ' After a successful base save, offers the points promotion. That step does not change the
        ' save result.
        SalvaDocumento = MyBase.SalvaDocumento(strState)

        If SalvaDocumento Then

            Try
                If PDB_PromozionePunti Then
                    PDB_ApriPromozionePunti()
                End If

            Catch Err As Exception
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Checks the customer, the articles, the header transport fields and the external program
    ''' before an EAD document is made. Each failed check raises its own message and the scan
    ''' continues, so all problems are reported together. Only when every check passes and et_hhdaa
    ''' is blank is a draft number assigned.
    ''' </summary>
    Public Overridable Function VerificaDatiEAD() As Boolean

        VerificaDatiEAD = True

        If VerificaDatiEAD Then

            Try
                ' verifica tipo destinazione cliente
                Dim dsCli As DataSet = Nothing
                oCldBoll.LeggiTabellaSemplice(strDittaCorrente, "ANAGRA", dsCli, False, "an_conto=" & NTSCInt(dttET.Rows(0).Item("et_conto")).ToString)
                ' Exactly one ANAGRA row is required. It must have a non-zero
                ' an_hhtipodestinazione and a non-blank an_hhaccisa.
                If dsCli.Tables(0).Rows.Count = 1 Then

                    If NTSCInt(dsCli.Tables(0).Rows(0).Item("an_hhtipodestinazione")) = 0 Then
                        VerificaDatiEAD = False
                        MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475701, "Cliente senza tipo di destinazione. Non è possibile generare il documento EAD.")))
                    End If

                    If NTSCStr(dsCli.Tables(0).Rows(0).Item("an_hhaccisa")).Trim = "" Then
                        VerificaDatiEAD = False
                        MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475702, "Cliente senza codice accisa. Non è possibile generare il documento EAD.")))
                    End If
                Else
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475703, "Errore in lettura cliente. Non è possibile generare il documento EAD.")))
                End If

                ' verifica articoli su documento
                Dim nCntAccise As Integer = 0
                Dim sTipoArt As String = ""
                Dim dsART As New DataSet

                For Each dtrCorpo As DataRow In dttEC.Rows
                    ' The article of every body row must exist. Only articles with ar_hhstampaDAA
                    ' "S" are checked further, and they need ar_hhcpa, ar_codnomc, ar_pesolor,
                    ' ar_hhlitri and ar_hhgradalc to be filled.
                    If Not oCldBoll.LeggiTabellaSemplice(strDittaCorrente, "ARTICO", dsART, False, "ar_codart=" & CStrSQL(dtrCorpo("ec_codart"))) OrElse dsART.Tables(0).Rows.Count = 0 Then
                        VerificaDatiEAD = False
                        MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475704, "Errore in lettura articolo. Non è possibile generare il documento EAD.")))
                    Else
                        If NTSCStr(dsART.Tables(0).Rows(0).Item("ar_hhstampaDAA")) = "S" Then
                            nCntAccise += 1
                            If NTSCStr(dsART.Tables(0).Rows(0).Item("ar_hhcpa")) = "" _
                            OrElse NTSCStr(dsART.Tables(0).Rows(0).Item("ar_codnomc")) = "" Then
                                VerificaDatiEAD = False
                                MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475720, "Articolo |" & NTSCStr(dtrCorpo("ec_codart")) & "| senza nomenclatura combinata. Non è possibile generare il documento EAD.")))
                            End If
                            If NTSCDec(dsART.Tables(0).Rows(0).Item("ar_pesolor")) = 0 Then
                                VerificaDatiEAD = False
                                MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475721, "Articolo |" & NTSCStr(dtrCorpo("ec_codart")) & "| senza peso lordo. Non è possibile generare il documento EAD.")))
                            End If
                            If NTSCDec(dsART.Tables(0).Rows(0).Item("ar_hhlitri")) = 0 Then
                                VerificaDatiEAD = False
                                MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475722, "Articolo |" & NTSCStr(dtrCorpo("ec_codart")) & "| senza capacità in litri. Non è possibile generare il documento EAD.")))
                            End If
                            If NTSCDec(dsART.Tables(0).Rows(0).Item("ar_hhgradalc")) = 0 Then
                                VerificaDatiEAD = False
                                MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475723, "Articolo |" & NTSCStr(dtrCorpo("ec_codart")) & "| senza grado alcolico. Non è possibile generare il documento EAD.")))
                            End If
                        End If
                    End If
                Next

                ' At least one row must have ar_hhstampaDAA "S"; a document made only of other
                ' articles fails here.
                If nCntAccise = 0 Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475705, "Non ci sono articoli validi. Non è possibile generare il documento EAD.")))
                End If

                ' verifiche dati accompagnatori
                If NTSCStr(dttET.Rows(0).Item("xx_hhumtrasporto")).Trim = "" Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475706, "Unità di misura durata trasporto non specificata. Non è possibile generare il documento EAD.")))
                End If

                ' The text fields fail when they are blank after trimming.
                ' BeforeColUpdate_TESTA_et_vettor can fill the name, address, CAP and city from
                ' the carrier, but the plate must be entered by hand.
                If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportodenominazione")).Trim = "" Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475708, "Denominazione trasportatore non specificata. Non è possibile generare il documento EAD.")))
                End If

                If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportoindirizzo")).Trim = "" Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475709, "Indirizzo trasportatore non specificato. Non è possibile generare il documento EAD.")))
                End If

                If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportocitta")).Trim = "" Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475710, "Città trasportatore non specificata. Non è possibile generare il documento EAD.")))
                End If

                If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportocap")).Trim = "" Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475711, "CAP trasportatore non specificato. Non è possibile generare il documento EAD.")))
                End If

                If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportotarga")).Trim = "" Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475712, "Numero di targa del veicolo non specificata. Non è possibile generare il documento EAD.")))
                End If

                If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportolingua")).Trim = "" Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475713, "Lingua descrizioni trasportatore non specificata. Non è possibile generare il documento EAD.")))
                End If

                ' The numeric transport fields fail only at 0. NuovoDocumento seeds non-zero
                ' defaults for all five, so these checks fail only after a user clears a value.
                If NTSCShort(dttET.Rows(0).Item("xx_hhduratatrasporto")) = 0 Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475714, "Durata del trasporto non specificata. Non è possibile generare il documento EAD.")))
                End If

                If NTSCShort(dttET.Rows(0).Item("xx_hhresponsabile")) = 0 Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475715, "Responsabile del trasporto non specificato. Non è possibile generare il documento EAD.")))
                End If

                If NTSCShort(dttET.Rows(0).Item("xx_hhtrasportomod")) = 0 Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475716, "Modalità di trasporto non specificata. Non è possibile generare il documento EAD.")))
                End If

                If NTSCShort(dttET.Rows(0).Item("xx_hhtipologiaspeditore")) = 0 Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475717, "Tipologia speditore non specificata. Non è possibile generare il documento EAD.")))
                End If

                If NTSCShort(dttET.Rows(0).Item("xx_hhtrasportounita")) = 0 Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475718, "Unità di trasporto non specificata. Non è possibile generare il documento EAD.")))
                End If

                ' verifiche prima di generare draft
                '@@@@ EAD AggVerificaDatiEAD 09.43

                If PDB_CartellaProgrammaAccise = "" Then
                    VerificaDatiEAD = False
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475724, "Non è stata specificata la posizione del programma AcciseAuto.EXE (PDB_CartellaProgrammaAccise). Non è possibile generare il documento EAD.")))
                Else
                    ' Path.Combine joins the setting and the fixed file name, so the folder may be
                    ' given with or without a trailing separator.
                    Dim FileProgramma As String = Path.Combine(PDB_CartellaProgrammaAccise, "AcciseAuto.exe")
                    If Not File.Exists(FileProgramma) Then
                        VerificaDatiEAD = False
                        MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475725, "Programma AcciseAuto.EXE non trovato (PDB_CartellaProgrammaAccise). Non è possibile generare il documento EAD.")))
                    End If
                End If

                If VerificaDatiEAD Then

                    Dim lNumdoc As Int32 = 0
                    Dim sError As String = ""

                    ' A document that already has et_hhdaa keeps it, so numbering happens only on
                    ' the first fully successful check.
                    If NTSCStr(dttET.Rows(0).Item("et_hhdaa")).Trim = "" Then

                        If PDB_SerieDraftEAD <> "" Then
                            ' Three numbering cases. A setting equal to the document's serie
                            ' reuses et_numdoc. A different serie takes the next number of that
                            ' serie for the same tipork and year. No setting takes the next number
                            ' of tipo "Z", serie "!".
                            If PDB_SerieDraftEAD = NTSCStr(dttET.Rows(0).Item("et_serie")) Then
                                lNumdoc = NTSCInt(dttET.Rows(0).Item("et_numdoc"))
                            Else
                                lNumdoc = oCldBoll.AggNuma(strDittaCorrente, NTSCStr(dttET.Rows(0).Item("et_tipork")), PDB_SerieDraftEAD, NTSCInt(dttET.Rows(0).Item("et_anno")), lNumdoc, True, True, sError)
                            End If
                        Else
                            lNumdoc = oCldBoll.LegNuma(strDittaCorrente, "Z", "!", NTSCInt(dttET.Rows(0).Item("et_anno")), True)
                            lNumdoc = oCldBoll.AggNuma(strDittaCorrente, "Z", "!", NTSCInt(dttET.Rows(0).Item("et_anno")), lNumdoc, True, True, sError)
                        End If

                        ' A result of 0 means no number was obtained; the check fails and et_hhdaa
                        ' stays blank. Otherwise a number such as 57 is stored as "57/" followed
                        ' by et_anno.
                        If lNumdoc = 0 Then
                            VerificaDatiEAD = False
                            MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 128679568125475719, "Non è possibile assegnare il numero draft, generazione documento EAD interrotta.")))
                        Else
                            dttET.Rows(0).Item("et_hhdaa") = lNumdoc.ToString & "/" & NTSCInt(dttET.Rows(0).Item("et_anno")).ToString
                        End If
                    End If

                End If

            Catch Err As Exception
                VerificaDatiEAD = False
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                End If
            End Try
        End If
    End Function

    ''' <summary>
    ''' Passes the ARC reference for the given document key to CLHVEBOLL.SalvaRifARC. Any exception
    ''' is rethrown as NTSException without consulting GestErrorCallThrow.
    ''' </summary>
    Public Overridable Function SalvaRifARC(ByVal strTipoDoc As String, ByVal nAnno As Integer, ByVal strSerie As String, ByVal lNumdoc As Integer, ByVal strNumeroARC As String) As Boolean

        SalvaRifARC = True

        Try
            SalvaRifARC = CType(Me.oCldBoll, CLHVEBOLL).SalvaRifARC(strDittaCorrente, strTipoDoc, nAnno, strSerie, lNumdoc, strNumeroARC)

        Catch Err As Exception

            Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))

        End Try
    End Function

    ''' <summary>
    ''' Raises VISUAPROMO only when the customer row in dttEt_conto has an_hhflpromo "S". What
    ''' happens next is up to the event's handler.
    ''' </summary>
    Private Sub PDB_ApriPromozionePunti()

        Dim bApriPromozionePunti As Boolean = False

        If NTSCStr(dttEt_conto.Rows(0).Item("an_hhflpromo")) = "S" Then
            bApriPromozionePunti = True
        End If

        If bApriPromozionePunti Then
            MyBase.ThrowRemoteEvent(New NTSEventArgs("VISUAPROMO", ""))
        End If

    End Sub

    ''' <summary>
    ''' Builds a one-line description of a TABHHTPBF step and sends it through the AGGIMPTPBF event.
    ''' nRiga -1 describes the current step; a body row index uses that row's ec_hhrifrigatpbf when
    ''' it is positive. Example: "&lt;descr&gt; - Opzionale - Più righe - Categorie: 1-3 -
    ''' Categoria: 05 &lt;name&gt;".
    ''' </summary>
    Public Overridable Sub VisuaImpostazioniTPBF(ByVal nRiga As Integer)

        Dim sValore As String = ""
        Dim sImpostazioniTPBF As String = ""

        Try
            If Not dsImpostazioneTPBF Is Nothing AndAlso dsImpostazioneTPBF.Tables.Contains("TABHHTPBF") Then

                ' Side effect: an unpositioned step becomes 1, the same rule PDB_CategorieAmmesse
                ' applies.
                If PDB_RigaImpostazioneTPBF = 0 Then PDB_RigaImpostazioneTPBF = 1

                Dim nRigaTpbf As Integer = PDB_RigaImpostazioneTPBF
                If nRiga > -1 AndAlso NTSCInt(Me.dsShared.Tables("CORPO").Rows(nRiga).Item("ec_hhrifrigatpbf")) > 0 Then nRigaTpbf = NTSCInt(Me.dsShared.Tables("CORPO").Rows(nRiga).Item("ec_hhrifrigatpbf"))

                ' When the step is past the last row, or no steps are loaded, the event still
                ' fires with empty text, which replaces the previous description.
                If Not dsImpostazioneTPBF.Tables("TABHHTPBF").Rows.Count < nRigaTpbf Then
                    sImpostazioniTPBF = NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_descr"))

                    If NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_opzionale")) = "S" Then
                        sImpostazioniTPBF &= " - Opzionale"
                    End If

                    If NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_tipoop")) <> "0" Then
                        sImpostazioniTPBF &= " - Più righe"
                    End If

                    If NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_elehhct")) > "" Then
                        sImpostazioniTPBF &= " - Categorie: " & NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_elehhct"))
                    End If

                    If NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_codhhct")) > "" Then
                        ' ValCodiceDb fills sValore with the description of the code; the same
                        ' variable is used again for the state lookup below.
                        oCldBoll.ValCodiceDb(NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_codhhct")), strDittaCorrente, "TABHHCT", "A", sValore)
                        sImpostazioniTPBF &= String.Format(" - Categoria: {0} {1}", NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_codhhct")), sValore)
                    End If

                    If NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_codhhsf")) > "" Then
                        oCldBoll.ValCodiceDb(NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_codhhsf")), strDittaCorrente, "TABHHSF", "A", sValore)
                        sImpostazioniTPBF &= String.Format(" - Stato fisico: {0} {1}", NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRigaTpbf - 1).Item("tbf_codhhsf")), sValore)
                    End If

                End If
            End If
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGIMPTPBF", sImpostazioniTPBF))

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else
                'salvo il messaggio in InfoError dell'applicazione
                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", oApp.InfoError)))
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Returns a step's allowed categories and physical state as "list|state". The list is the
    ''' expanded tbf_elehhct, followed by tbf_codhhct after a comma when both are present; "|" and
    ''' tbf_codhhsf follow. Example: "1-2", "05" and "L" give "01,02,05|L". rifRiga &gt; 0 picks
    ''' that step, otherwise the current one is used. The result is "" when no step applies.
    ''' </summary>
    Public Overridable Function PDB_CategorieAmmesse(ByVal rifRiga As Integer) As String

        PDB_CategorieAmmesse = ""

        If Not dsImpostazioneTPBF Is Nothing AndAlso dsImpostazioneTPBF.Tables.Contains("TABHHTPBF") Then
            If PDB_RigaImpostazioneTPBF = 0 Then
                PDB_RigaImpostazioneTPBF = 1
            End If

            Dim nRiga As Integer = PDB_RigaImpostazioneTPBF
            If rifRiga > 0 Then nRiga = rifRiga

            If Not dsImpostazioneTPBF.Tables("TABHHTPBF").Rows.Count < nRiga Then
                PDB_CategorieAmmesse = PDB_EspandiCategorie(NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRiga - 1).Item("tbf_elehhct")))
                If PDB_CategorieAmmesse > "" AndAlso NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRiga - 1).Item("tbf_codhhct")) > "" Then PDB_CategorieAmmesse &= ","
                PDB_CategorieAmmesse &= NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRiga - 1).Item("tbf_codhhct"))
                PDB_CategorieAmmesse &= "|" & NTSCStr(dsImpostazioneTPBF.Tables("TABHHTPBF").Rows(nRiga - 1).Item("tbf_codhhsf"))
            End If
        End If

    End Function

    ''' <summary>
    ''' Expands a comma list in which "a-b" stands for every integer from a to b; values below 10
    ''' are padded to two digits. Example: "1-3,12,07" gives "01,02,03,12,07". Single entries are
    ''' copied as written. A range with a non-numeric end is dropped. A reversed range such as "9-3"
    ''' adds nothing, because the For does not run.
    ''' </summary>
    Public Overridable Function PDB_EspandiCategorie(ByVal ElencoCategorie As String) As String
        PDB_EspandiCategorie = ""

        If ElencoCategorie > "" Then
            Dim sCategorie() As String = ElencoCategorie.Split(","c)

            For Each sCategoria As String In sCategorie
                If sCategoria.Contains("-") Then
                    Dim sIntervallo() As String = sCategoria.Split("-"c)
                    If IsNumeric(sIntervallo(0)) AndAlso IsNumeric(sIntervallo(1)) Then

                        Dim nDal As Integer = NTSCInt(sIntervallo(0))
                        Dim nAl As Integer = NTSCInt(sIntervallo(1))

                        For i As Integer = nDal To nAl
                            If i < 10 Then
                                PDB_EspandiCategorie &= i.ToString("00") & ","
                            Else
                                PDB_EspandiCategorie &= i.ToString & ","
                            End If
                        Next

                    End If

                Else
                    PDB_EspandiCategorie &= sCategoria & ","
                End If
            Next

            'rimuovo la virgola finale
            If PDB_EspandiCategorie.Length > 1 Then PDB_EspandiCategorie = PDB_EspandiCategorie.Substring(0, PDB_EspandiCategorie.Length - 1)

        End If
    End Function

    ''' <summary>
    ''' Loads the TABHHTPBF steps for the proposed et_tipobf into dsImpostazioneTPBF. It also resets
    ''' the step position to 0, so the next reader starts at step 1. The result of the load becomes
    ''' this hook's result.
    ''' </summary>
    Public Overrides Function BeforeColUpdate_TESTA_et_tipobf(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean

        BeforeColUpdate_TESTA_et_tipobf = MyBase.BeforeColUpdate_TESTA_et_tipobf(sender, e)

        If BeforeColUpdate_TESTA_et_tipobf Then
            Try
                BeforeColUpdate_TESTA_et_tipobf = oCldBoll.LeggiTabellaSemplice(strDittaCorrente, "TABHHTPBF", dsImpostazioneTPBF, False, String.Format("codditt = {0} AND tbf_codtpbf = {1}", CStrSQL(strDittaCorrente), NTSCShort(e.ProposedValue)))

                PDB_RigaImpostazioneTPBF = 0

            Catch Err As Exception
                BeforeColUpdate_TESTA_et_tipobf = False
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' After the base accepts a carrier code, fills blank transport fields from TABVETT. The name
    ''' comes from tb_desvett. With tb_codforn 0, the address comes from tb_desvet2. Otherwise
    ''' address, VAT number, CAP and city come from that supplier's ANAGRA record. Fields that
    ''' already hold a value are never overwritten. The lookups run outside the Try below, so their
    ''' exceptions reach the caller.
    ''' </summary>
    Public Overrides Function BeforeColUpdate_TESTA_et_vettor(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean

        BeforeColUpdate_TESTA_et_vettor = MyBase.BeforeColUpdate_TESTA_et_vettor(sender, e)

        If BeforeColUpdate_TESTA_et_vettor Then
            If NTSCShort(e.ProposedValue) > 0 Then
                Dim dsDB As DataSet = Nothing
                Dim strSel As String = "tb_codvett = " & NTSCShort(e.ProposedValue).ToString
                oCldBoll.LeggiTabellaSemplice(strDittaCorrente, "TABVETT", dsDB, False, strSel)

                If dsDB.Tables(0).Rows.Count = 1 Then
                    If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportodenominazione")).Trim = "" Then
                        dttET.Rows(0).Item("xx_hhtrasportodenominazione") = NTSCStr(dsDB.Tables(0).Rows(0).Item("tb_desvett"))
                    End If

                    If NTSCInt(dsDB.Tables(0).Rows(0).Item("tb_codforn")) = 0 Then

                        If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportoindirizzo")).Trim = "" Then
                            dttET.Rows(0).Item("xx_hhtrasportoindirizzo") = NTSCStr(dsDB.Tables(0).Rows(0).Item("tb_desvet2"))
                        End If

                    Else

                        Dim dsANA As DataSet = Nothing
                        Dim strSel_ANA As String = "an_conto = " & NTSCInt(dsDB.Tables(0).Rows(0).Item("tb_codforn")).ToString

                        oCldBoll.LeggiTabellaSemplice(strDittaCorrente, "ANAGRA", dsANA, False, strSel_ANA)

                        If dsANA.Tables(0).Rows.Count = 1 Then
                            If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportoindirizzo")).Trim = "" Then
                                dttET.Rows(0).Item("xx_hhtrasportoindirizzo") = NTSCStr(dsANA.Tables(0).Rows(0).Item("an_indir"))
                            End If

                            If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportopiva")).Trim = "" Then
                                dttET.Rows(0).Item("xx_hhtrasportopiva") = NTSCStr(dsANA.Tables(0).Rows(0).Item("an_pariva"))
                            End If

                            If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportocap")).Trim = "" Then
                                dttET.Rows(0).Item("xx_hhtrasportocap") = NTSCStr(dsANA.Tables(0).Rows(0).Item("an_cap"))
                            End If

                            If NTSCStr(dttET.Rows(0).Item("xx_hhtrasportocitta")).Trim = "" Then
                                dttET.Rows(0).Item("xx_hhtrasportocitta") = NTSCStr(dsANA.Tables(0).Rows(0).Item("an_citta"))
                            End If
                        End If

                    End If
                End If

            End If

            Try

            Catch Err As Exception
                If GestErrorCallThrow() Then
                    Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
                Else

                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                    BeforeColUpdate_TESTA_et_vettor = True
                End If
            End Try
        End If

    End Function

    ''' <summary>
    ''' For a non-empty, changed DA number, asks EsisteDocDA, giving it the current document key. If
    ''' the number is in use, the message names the tipork, anno, serie and numdoc returned, and the
    ''' old value is put back. Unchanged or blank values are not checked.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_TESTA_et_hhda(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strDescr As String = ""
        Try
            If NTSCStr(e.ProposedValue) > "" Then
                If NTSCStr(e.ProposedValue) <> NTSCStr(e.Row(e.Column.ColumnName)) Then
                    Dim dtCheck As DataTable = Nothing
                    If CType(Me.oCldBoll, CLHVEBOLL).EsisteDocDA(strDittaCorrente, NTSCStr(dttET.Rows(0).Item("et_tipork")), NTSCInt(dttET.Rows(0).Item("et_anno")), NTSCStr(dttET.Rows(0).Item("et_serie")), NTSCInt(dttET.Rows(0).Item("et_numdoc")), NTSCStr(e.ProposedValue), dtCheck) Then
                        MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 127791222101562745, "Numero DA già utilizzato nel documento: |" & dtCheck.Rows(0).Item("tm_tipork").ToString & ", " & dtCheck.Rows(0).Item("tm_anno").ToString & ", " & dtCheck.Rows(0).Item("tm_serie").ToString & ", " & dtCheck.Rows(0).Item("tm_numdoc").ToString & "|.")))
                        e.ProposedValue = e.Row(e.Column.ColumnName)
                    End If
                End If
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try

    End Sub

    ''' <summary>
    ''' Same check for the DAA number through EsisteDocDAA. VerificaDatiEAD writes its draft number
    ''' into this same field when the field is blank.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_TESTA_et_hhdaa(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strDescr As String = ""
        Try
            If NTSCStr(e.ProposedValue) > "" Then
                If NTSCStr(e.ProposedValue) <> NTSCStr(e.Row(e.Column.ColumnName)) Then
                    Dim dtCheck As DataTable = Nothing
                    If CType(Me.oCldBoll, CLHVEBOLL).EsisteDocDAA(strDittaCorrente, NTSCStr(dttET.Rows(0).Item("et_tipork")), NTSCInt(dttET.Rows(0).Item("et_anno")), NTSCStr(dttET.Rows(0).Item("et_serie")), NTSCInt(dttET.Rows(0).Item("et_numdoc")), NTSCStr(e.ProposedValue), dtCheck) Then
                        MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 127791222101563481, "Numero DAA già utilizzato nel documento: |" & dtCheck.Rows(0).Item("tm_tipork").ToString & ", " & dtCheck.Rows(0).Item("tm_anno").ToString & ", " & dtCheck.Rows(0).Item("tm_serie").ToString & ", " & dtCheck.Rows(0).Item("tm_numdoc").ToString & "|.")))
                        e.ProposedValue = e.Row(e.Column.ColumnName)
                    End If
                End If
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try

    End Sub

    ''' <summary>
    ''' Rejects a closing date earlier than et_dtiniz by putting back the old value. Dates not after
    ''' the base date that NuovoDocumento uses for empty date fields skip the check, so clearing the
    ''' field is allowed.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_TESTA_xx_hhdatachiusura(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strDescr As String = ""
        Try
            If NTSCDate(e.ProposedValue) > NTSCDate("01/01/1900") Then
                If NTSCDate(e.ProposedValue) < NTSCDate(dttET.Rows(0).Item("et_dtiniz")) Then
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", MyBase.oApp.Tr(Me, 127791222104751481, "Data di chiusura inferiore alla data di partenza.")))
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try


    End Sub

    ''' <summary>
    ''' Code 0 is stored as 0 with a blank xx_codhhtd. Any other code must exist in TABHHTD, whose
    ''' description goes to xx_codhhtd; an unknown code is put back with a message.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_TESTA_et_codhhtd(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strDescr As String = ""
        Try
            If NTSCInt(e.ProposedValue) = 0 Then
                e.ProposedValue = 0
                e.Row("xx_codhhtd") = ""
            Else
                If Not oCldBoll.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHTD", "N", strDescr) Then
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", "Codice documento brisaTra inesistente"))
                Else
                    e.Row("xx_codhhtd") = strDescr
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try

    End Sub

    ''' <summary>
    ''' Same pattern for TABHHOD, except that code 0 shows the fixed text "regola base" in
    ''' xx_codhhod.
    ''' </summary>
    Public Overridable Sub BeforeColUpdate_TESTA_et_codhhod(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strDescr As String = ""
        Try
            If NTSCInt(e.ProposedValue) = 0 Then
                e.ProposedValue = 0
                e.Row("xx_codhhod") = "regola base"
            Else
                If Not oCldBoll.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "TABHHOD", "N", strDescr) Then
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    MyBase.ThrowRemoteEvent(New NTSEventArgs("", "Codice obbligo deroga inesistente"))
                Else
                    e.Row("xx_codhhod") = strDescr
                End If
            End If
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try

    End Sub

    ''' <summary>
    ''' Each of the ten tm_hhresovuoto handlers only raises AGGCTVUOTI and recalculates nothing. The
    ''' entered counts are read later, when CalcolaTotali reaches PDB_CalcoloCauzione.
    ''' </summary>
    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto1(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto1 = True
        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto1 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto1 = False
            End If
        End Try
    End Function

    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto2(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto2 = True

        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto2 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto2 = False
            End If
        End Try
    End Function

    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto3(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto3 = True

        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto3 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto3 = False
            End If
        End Try
    End Function

    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto4(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto4 = True

        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto4 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto4 = False
            End If
        End Try
    End Function

    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto5(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto5 = True

        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto5 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto5 = False
            End If
        End Try
    End Function

    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto6(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto6 = True

        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto6 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto6 = False
            End If
        End Try
    End Function

    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto7(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto7 = True

        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto7 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto7 = False
            End If
        End Try
    End Function

    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto8(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto8 = True

        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto8 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto8 = False
            End If
        End Try
    End Function

    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto9(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto9 = True

        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto9 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto9 = False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Tenth and last of the set. The slot count of ten is also hard-coded in the 1-to-10 loops of
    ''' the vuoti routines, so a different count must change both places.
    ''' </summary>
    Public Overridable Function AfterColUpdate_TESTAC_tm_hhresovuoto10(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        AfterColUpdate_TESTAC_tm_hhresovuoto10 = True

        Try
            MyBase.ThrowRemoteEvent(New NTSEventArgs("AGGCTVUOTI", ""))
            AfterColUpdate_TESTAC_tm_hhresovuoto10 = True

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AfterColUpdate_TESTAC_tm_hhresovuoto10 = False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Loads the customer's MOVHHPROMO data, applies database defaults, keeps the dataset in
    ''' dsPromoShared and hooks its column events. AcceptChanges at the end marks the loaded rows
    ''' Unchanged, so only later edits show as Added or Modified.
    ''' </summary>
    Public Overridable Function PromoApri(ByRef dsPromo As DataSet) As Boolean


        PromoApri = False

        Try
            PromoApri = CType(Me.oCldBoll, CLHVEBOLL).PromoApri(strDittaCorrente, NTSCInt(dttET.Rows(0).Item("et_conto")), dsPromo)

            If PromoApri Then

                oCldBoll.SetTableDefaultValueFromDB("MOVHHPROMO", dsPromo)

                dsPromoShared = dsPromo

                ' The handlers are attached to this dataset's table; each successful PromoApri
                ' attaches them to the newly loaded dataset.
                AddHandler dsPromoShared.Tables("MOVHHPROMO").ColumnChanging, AddressOf PromoBeforeColUpdate
                AddHandler dsPromoShared.Tables("MOVHHPROMO").ColumnChanged, AddressOf PromoAfterColUpdate

                dsPromoShared.AcceptChanges()
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                PromoApri = False

            End If
        End Try
    End Function


    ''' <summary>
    ''' Rolls back the nRow-th row of Select(strFilter). The index counts within the filtered
    ''' result, not within the table. Any exception, such as an index past the filtered rows, is
    ''' caught without a message, and the result stays True.
    ''' </summary>
    Public Overridable Function PromoRipristina(ByVal nRow As Integer, ByVal strFilter As String) As Boolean

        PromoRipristina = True

        Try

            dsPromoShared.Tables("MOVHHPROMO").Select(strFilter)(nRow).RejectChanges()

            PromoRipristina = True

        Catch Err As Exception

        End Try

    End Function

    ''' <summary>
    ''' Accepts the table's pending changes, then passes the whole dataset to CLHVEBOLL.PromoSalva
    ''' for the header account. The result is that call's result.
    ''' </summary>
    Public Overridable Function PromoSalva(ByVal bDelete As Boolean) As Boolean

        Dim lRow() As DataRow

        PromoSalva = True

        Try

            lRow = dsPromoShared.Tables("MOVHHPROMO").Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)

            dsPromoShared.Tables("MOVHHPROMO").AcceptChanges()

            PromoSalva = CType(Me.oCldBoll, CLHVEBOLL).PromoSalva(strDittaCorrente, NTSCInt(dttET.Rows(0).Item("et_conto")), dsPromoShared)

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                PromoSalva = False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Column-changing hook for MOVHHPROMO. A write that keeps the value, as judged by ValoriUguali
    ''' on the text forms, leaves a "COLUMN;" marker and returns. Otherwise CheckCellaShort must
    ''' pass, and a public method named PromoBeforeColUpdate_ followed by the lower-case column name
    ''' is invoked if one exists.
    ''' </summary>
    Public Overridable Sub PromoBeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Dim sErr As String = ""

        Try
            If ValoriUguali(e.ProposedValue.ToString, e.Row(e.Column.ColumnName).ToString) Then

                ' This is an assignment, not an append, so only the latest unchanged column is
                ' remembered. Example: column "ABC" leaves "ABC;".
                strPromoPrevCelValue = e.Column.ColumnName.ToUpper & ";"

                Exit Sub
            End If

            If Not CheckCellaShort(e, sErr) Then
                Throw New NTSException(sErr)
            End If

            Dim sNomeFunzione As String = "PromoBeforeColUpdate_" & e.Column.ColumnName.ToLower
            ' GetMethod with only a name finds public methods and matches the name
            ' case-sensitively. A handler must therefore be public and spelled with the lower-case
            ' column name. An exception thrown inside it arrives wrapped in
            ' TargetInvocationException.
            Dim oMiaSubroutine As System.Reflection.MethodInfo = Me.GetType().GetMethod(sNomeFunzione)
            If Not oMiaSubroutine Is Nothing Then
                'richiamo la funzione
                oMiaSubroutine.Invoke(Me, New Object() {sender, e})
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try
    End Sub

    ''' <summary>
    ''' Column-changed hook. A pending marker for this column is consumed and the hook stops.
    ''' Otherwise it sets bPromoHasChanges, raises GRIAGG with "table§column", ends the row edit,
    ''' and dispatches to PromoAfterColUpdate_ followed by the lower-case column name, by reflection
    ''' as above.
    ''' </summary>
    Public Overridable Sub PromoAfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)

        Try
            If strPromoPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then

                ' Removes exactly the marker text: for "ABC" it deletes 4 characters at the index
                ' where "ABC;" was found.
                strPromoPrevCelValue = strPromoPrevCelValue.Remove(strPromoPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If

            ' ABILITA IL SALVATAGGIO
            bPromoHasChanges = True

            ' forzo abilitazione bottoni
            MyBase.ThrowRemoteEvent(New NTSEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))
            e.Row.EndEdit()
            e.Row.EndEdit()
            Dim sNomeFunzione As String = "PromoAfterColUpdate_" & e.Column.ColumnName.ToLower
            Dim oMiaSubroutine As System.Reflection.MethodInfo = Me.GetType().GetMethod(sNomeFunzione)
            If Not oMiaSubroutine Is Nothing Then
                'richiamo la funzione
                oMiaSubroutine.Invoke(Me, New Object() {sender, e})
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

            End If
        End Try
    End Sub

    ''' <summary>
    ''' Checks the mosto article code. A blank code is accepted with an empty description. Otherwise
    ''' the code must exist in ARTICO, and strErr is set only on failure.
    ''' </summary>
    Public Overridable Function edMosto_Validated(ByVal sCod As String, ByRef strDescr As String, ByRef strErr As String) As Boolean

        edMosto_Validated = False

        Try

            If sCod.Trim = "" Then
                strDescr = ""
                edMosto_Validated = True
            Else
                If Not oCldBoll.ValCodiceDb(sCod, strDittaCorrente, "ARTICO", "S", strDescr, Nothing) Then
                    strErr = MyBase.oApp.Tr(Me, 128846877415886000, "Codice articolo non corretto")
                    edMosto_Validated = False
                Else
                    edMosto_Validated = True
                End If
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else
                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                edMosto_Validated = False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same rule for a TABCAUM causal code, with 0 as the accepted empty value.
    ''' </summary>
    Public Overridable Function edCausale_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean

        edCausale_Validated = False

        Try

            If nCod = 0 Then
                strDescr = ""
                edCausale_Validated = True
            Else
                If Not oCldBoll.ValCodiceDb(nCod.ToString, strDittaCorrente, "TABCAUM", "N", strDescr, Nothing) Then
                    strErr = MyBase.oApp.Tr(Me, 128846877415886000, "Codice causale magazzino non corretto")
                    edCausale_Validated = False
                Else
                    edCausale_Validated = True
                End If
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else
                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                edCausale_Validated = False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Same rule for a TABHHVA vasca code, with 0 as the accepted empty value.
    ''' </summary>
    Public Overridable Function edVasca_Validated(ByVal nCod As Integer, ByRef strDescr As String, ByRef strErr As String) As Boolean

        edVasca_Validated = False

        Try

            If nCod = 0 Then
                strDescr = ""
                edVasca_Validated = True
            Else
                If Not oCldBoll.ValCodiceDb(nCod.ToString, strDittaCorrente, "TABHHVA", "N", strDescr, Nothing) Then
                    strErr = MyBase.oApp.Tr(Me, 128846877415886011, "Codice vasca non corretto")
                    edVasca_Validated = False
                Else
                    edVasca_Validated = True
                End If
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else
                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                edVasca_Validated = False
            End If
        End Try
    End Function


    ''' <summary>
    ''' Appends one body row with the given product, lot, quantity, causal and vasca, with prices,
    ''' discounts and commissions at 0, then saves it through RecordSalva. A rejected row is deleted
    ''' and the result is False.
    ''' </summary>
    Public Function AggiungeProdottoSpum(ByVal sProdotto As String, ByVal nLotto As String, ByVal nVasca As Short, ByVal nCausale As Short, ByVal dQta As Decimal) As Boolean

        AggiungeProdottoSpum = True

        Try

            dttEC.Rows.Add(dttEC.NewRow)
            With dttEC.Rows(dttEC.Rows.Count - 1)
                .Item("codditt") = "."
                .Item("codditt") = strDittaCorrente
                .Item("ec_codart") = sProdotto
                .Item("ec_colli") = 0
                .Item("xxo_lottox") = nLotto
                .Item("ec_quant") = dQta
                .Item("ec_prelist") = 0
                .Item("ec_scont1") = 0
                .Item("ec_scont2") = 0
                .Item("ec_scont3") = 0
                .Item("ec_scont4") = 0
                .Item("ec_scont5") = 0
                .Item("ec_scont6") = 0
                .Item("ec_provv") = 0
                .Item("ec_provv2") = 0
                .Item("ec_causale") = nCausale
                .Item("ec_hhvasca") = nVasca
            End With

            If Not Me.RecordSalva(dttEC.Rows.Count - 1, False) Then
                dttEC.Rows(dttEC.Rows.Count - 1).Delete()
                AggiungeProdottoSpum = False
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                AggiungeProdottoSpum = False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Appends two rows: an unload of sMostoFermo sized from the two zucchero values, and a load of
    ''' dQtaProdotta of sMostoConcentrato, each with its own density. Example: dQtaProdotta 100,
    ''' dZuccheroConcentrato 60 and dZuccheroMosto 20 give 6000 / 20 = 300; divided by dPercentuale
    ''' 95 and multiplied by 100 this is 315.79, rounded to 316.
    ''' </summary>
    Public Function GeneraMovimentiMosto(ByVal sMostoFermo As String, ByVal sMostoConcentrato As String, ByVal nCausaleCarico As Short, ByVal nCausaleScarico As Short, ByVal dPercentuale As Decimal, ByVal dMassaVolMC As Decimal, ByVal dMassaVolMF As Decimal, ByVal dQtaProdotta As Decimal, ByVal dZuccheroConcentrato As Decimal, ByVal dZuccheroMosto As Decimal) As Boolean

        GeneraMovimentiMosto = True

        Try

            Dim dQtaStorno As Decimal = dQtaProdotta * dZuccheroConcentrato
            ' A zero dZuccheroMosto or dPercentuale raises a Decimal divide-by-zero before any row
            ' is added, and the error route handles it.
            Dim dQtaRientro As Decimal = dQtaStorno / dZuccheroMosto


            '@@@@ Correzione per errore di percentuale

            Dim dQtaRientroArrot As Decimal = Math.Round((dQtaRientro / dPercentuale) * 100, 0, MidpointRounding.AwayFromZero)

            ' Rounding uses AwayFromZero, so a result such as 315.5 becomes 316 rather than
            ' following banker's rounding.
            dttEC.Rows.Add(dttEC.NewRow)
            With dttEC.Rows(dttEC.Rows.Count - 1)
                .Item("codditt") = "."
                .Item("codditt") = strDittaCorrente
                .Item("ec_codart") = sMostoFermo
                .Item("ec_colli") = 0
                .Item("ec_quant") = dQtaRientroArrot
                .Item("ec_prelist") = 0
                .Item("ec_scont1") = 0
                .Item("ec_scont2") = 0
                .Item("ec_scont3") = 0
                .Item("ec_scont4") = 0
                .Item("ec_scont5") = 0
                .Item("ec_scont6") = 0
                .Item("ec_provv") = 0
                .Item("ec_provv2") = 0
                .Item("ec_causale") = nCausaleScarico
                .Item("ec_hhmassavol") = dMassaVolMF
            End With

            ' The load row is appended even when the unload row was rejected. The result is False
            ' if either save fails.
            If Not Me.RecordSalva(dttEC.Rows.Count - 1, False) Then
                dttEC.Rows(dttEC.Rows.Count - 1).Delete()
                GeneraMovimentiMosto = False
            End If

            '-----
            dttEC.Rows.Add(dttEC.NewRow)
            With dttEC.Rows(dttEC.Rows.Count - 1)
                .Item("codditt") = "."
                .Item("codditt") = strDittaCorrente
                .Item("ec_codart") = sMostoConcentrato
                .Item("ec_colli") = 0
                .Item("ec_quant") = dQtaProdotta
                .Item("ec_prelist") = 0
                .Item("ec_scont1") = 0
                .Item("ec_scont2") = 0
                .Item("ec_scont3") = 0
                .Item("ec_scont4") = 0
                .Item("ec_scont5") = 0
                .Item("ec_scont6") = 0
                .Item("ec_provv") = 0
                .Item("ec_provv2") = 0
                .Item("ec_causale") = nCausaleCarico
                .Item("ec_hhmassavol") = dMassaVolMC
            End With

            If Not Me.RecordSalva(dttEC.Rows.Count - 1, False) Then
                dttEC.Rows(dttEC.Rows.Count - 1).Delete()
                GeneraMovimentiMosto = False
            End If

        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else

                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))

                GeneraMovimentiMosto = False
            End If
        End Try
    End Function

    ''' <summary>
    ''' Returns True when ValCodiceDb finds the code in ARTICO; no description is returned.
    ''' </summary>
    Public Overridable Function CheckArtico(ByVal strCodart As String) As Boolean
        Try
            If Not oCldBoll.ValCodiceDb(strCodart, strDittaCorrente, "ARTICO", "S", "") Then
                Return False
            End If
            Return True
        Catch Err As Exception
            If GestErrorCallThrow() Then
                Throw New NTSException(GestError(Err, Me, "", oApp.InfoError, "", False))
            Else
                MyBase.ThrowRemoteEvent(New NTSEventArgs("", GestError(Err, Me, "", MyBase.oApp.InfoError)))
                Return False
            End If
        End Try
    End Function
End Class
