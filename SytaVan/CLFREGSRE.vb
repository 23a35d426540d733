' Tracks returnable empties for a sales or warehouse document and charges their deposit to the
' customer. Sixty numbered slot columns on the single row of dttEtc hold each empty's code,
' description, price, previous balance, delivered and returned quantities. PDB_CalcolaVuoti drives
' one recalculation in this order. It clears the slots while keeping returned quantities, reloads
' customer balances and this document's movements, expands every document row into its empties
' (through the bill of materials when needed), and then adds the deposit either as a header fee or
' as a deposit article row. GeneraDocumento persists the slots through the oClhGsre helper, and
' both GeneraDocumento and CancellaDocumento reset the state afterwards.
Imports SytaVan.CLN__STD

Public Class CLFREGSRE
Inherits CLEREGSRE
    ''' <summary>
    ''' Backing field for oClhGsre; it is public, so code may also set it directly.
    ''' </summary>
    Public _oClhGsre As CLHREGSRE
    ''' <summary>
    ''' Hides the base member. The first read fills the field from oCldGsre, and later reads return
    ''' that same cached instance until the setter replaces it.
    ''' </summary>
    Shadows Property oClhGsre As CLHREGSRE
        Get
            If _oClhGsre Is Nothing Then
                _oClhGsre = Me.oCldGsre
            End If
            Return _oClhGsre
        End Get
        Set(ByVal value As CLHREGSRE)
            _oClhGsre = value
        End Set
    End Property
    ''' <summary>
    ''' When False, PDB_CalcolaVuoti does nothing and returns True.
    ''' </summary>
    Public PDB_AttivaVuoti As Boolean
    ''' <summary>
    ''' Article code used for deposit rows in dttEc. It is also how earlier deposit rows are found
    ''' for deletion.
    ''' </summary>
    Public PDB_ArticoloCauzione As String
    ''' <summary>
    ''' True puts the deposit into the header fields et_flboll/et_bolli. False adds a deposit
    ''' article row instead. PDB_CalcolaVuoti reads this setting again from the registry on every
    ''' run.
    ''' </summary>
    Public PDB_CauzioneSuSpese As Boolean
    Public PDB_LogControlloVuoti As Boolean
    Public PDB_ControlloVuotiResi As Boolean
    ''' <summary>
    ''' Used with Like, so it matches a single-character document type from the bracketed set. For
    ''' example, "B" matches and "F" does not. It gates both calculation and saving.
    ''' </summary>
    Public PDB_TIPIDOCUMENTO As String = "[ABCNLMJ]"
    Public Const PDB_TIPIDOCFATTURA As String = "[ADKL]"
    ''' <summary>
    ''' Return value of TestClienteVuoti that enables pricing and deposit charging. Callers compare
    ''' against these two constants by string equality.
    ''' </summary>
    Public Const PDB_ADDEBITOVUOTI As String = "Vuoti addebitati"
    Public Const PDB_VUOTIDEPOSITO As String = "Vuoti in deposito"
    ''' <summary>
    ''' Number of slot columns; column names get the suffix 1 to 60, such as tm_hhvuoto1 to
    ''' tm_hhvuoto60.
    ''' </summary>
    Const MAX_VUOTI As Integer = 60
    ''' <summary>
    ''' Filled by PDB_AzzeraVuoti(True) from the returned-quantity slots just before they are wiped.
    ''' PDB_CaricaVuoti then writes the non-zero entries back.
    ''' </summary>
    Public VuotiResi As New Dictionary(Of String, Integer) 'Dictionary(Of artcolo,Qta) è costruita in lettura sul documento
    ''' <summary>
    ''' In PDB_CaricaVuoti this map takes precedence over VuotiResi when both hold the same article.
    ''' PDB_AzzeraVuoti(False) empties it.
    ''' </summary>
    Public VuotiResiMod As New Dictionary(Of String, Integer) 'Dictionary(Of artcolo,Qta) è costruita solo in inserimento
    ''' <summary>
    ''' Set while PDB_CalcolaVuoti runs, so that a nested call returns True without recalculating.
    ''' </summary>
    Public PDB_Calcolo As Boolean = False 'Gestione anti-loop calcola vuoti

    ''' <summary>
    ''' Reads the empties options only when the base options loaded successfully. A conversion or
    ''' lookup error turns the result False after GestErr reports it.
    ''' </summary>
    Public Overrides Function LeggiOpzioniRegistro() As Boolean
        LeggiOpzioniRegistro = MyBase.LeggiOpzioniRegistro
        If LeggiOpzioniRegistro = True Then
            Try
                PDB_AttivaVuoti = CBool(oClhGsre.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_AttivaVuoti", "0", " ", "0"))
                PDB_ArticoloCauzione = oClhGsre.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_ArticoloCauzione", "", " ", "")
                PDB_CauzioneSuSpese = CBool(oClhGsre.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_CauzioneSuSpese", "0", "C", "0"))
                ' Raised after the deposit option is read, with the same arguments whatever the
                ' option's value.
                Call ThrowRemoteEvent(New NTSEventArgs("CAUZIOSPES", "0|"))
                PDB_LogControlloVuoti = CBool(oClhGsre.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_LogControlloVuoti", "", " ", "0"))
                ' Copies the log flag onto the helper, so that the helper and this class use the
                ' same setting.
                oClhGsre.PDB_LogControlloVuoti = PDB_LogControlloVuoti
                PDB_ControlloVuotiResi = CBool(oClhGsre.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_ControlloVuotiResi", "0", "C", "0"))
            Catch ex As Exception
                LeggiOpzioniRegistro = False
                GestErr(ex, Me)
            End Try
        End If
    End Function

    ''' <summary>
    ''' Starts from the deposit outcome and switches to charging only when exactly one ANAGRA row is
    ''' found with an_vuoti = "S". No match, several matches or an exception leave the deposit
    ''' result.
    ''' </summary>
    Public Overridable Function TestClienteVuoti() As String
        'Test sul cliente del documento. Address a flag su scheda anagrafica
        TestClienteVuoti = PDB_VUOTIDEPOSITO
        Dim lConto As Integer = 0
        Try
            lConto = NTSCInt(dttEt.Rows(0)("et_conto"))
            'recupera valore dall'anagrafe di legame
            Dim DsTmp As DataSet = Nothing
            ' The account number is numeric, so it is formatted into the filter without quoting.
            Dim sWhere As String = String.Format("an_conto = {0}", lConto)
            Call oClhGsre.LeggiTabellaSemplice(strDittaCorrente, "ANAGRA", DsTmp, False, sWhere)
            If DsTmp.Tables(0).Rows.Count = 1 Then
                If NTSCStr(DsTmp.Tables(0).Rows(0)("an_vuoti")) = "S" Then
                    TestClienteVuoti = PDB_ADDEBITOVUOTI
                Else
                    TestClienteVuoti = PDB_VUOTIDEPOSITO
                End If
            End If
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when empties are disabled or a calculation is already running. It returns False
    ''' only when the deposit step fails or an exception is caught.
    ''' </summary>
    Public Overridable Function PDB_CalcolaVuoti() As Boolean
        PDB_CalcolaVuoti = True
        Try
            If PDB_AttivaVuoti AndAlso PDB_Calcolo = False Then
                PDB_Calcolo = True 'anti-loop calcola vuoti
                'Verifica opzione generale che sposta cauzione sulle spese
                PDB_CauzioneSuSpese = CBool(oClhGsre.GetSettingBusDitt(strDittaCorrente, "BSVEBOLL", "Opzioni", ".", "PDB_CauzioneSuSpese", "0", "C", "0"))
                'Verifica se c'è una riga di cauzione da cancellare per ricalcolo
                For nIndex As Integer = 0 To dttEc.Rows.Count - 1
                    ' Only the first deposit row found is reported for deletion, through the
                    ' ELIMINACAU event carrying its ec_riga followed by "|".
                    Dim dataRowR1 As DataRow = dttEc.Rows(nIndex)
                    If NTSCStr(dataRowR1("ec_codart")) = PDB_ArticoloCauzione Then
                        Call ThrowRemoteEvent(New NTSEventArgs("ELIMINACAU", NTSCInt(dttEc.Rows(nIndex)("ec_riga")).ToString & "|"))
                        Exit For
                    End If
                Next
                ' Document types outside PDB_TIPIDOCUMENTO keep their slots untouched; only the
                ' earlier deposit-row deletion happens for them.
                If NTSCStr(dttEt.Rows(0)("et_tipork")) Like PDB_TIPIDOCUMENTO Then
                    ' Must run before PDB_CaricaVuoti: it saves the returned quantities into
                    ' VuotiResi and blanks all slots, so that quantities below are rebuilt rather
                    ' than added twice.
                    Call PDB_AzzeraVuoti()
                    Call PDB_CaricaVuoti()
                    ' Each document row is expanded with container 0, so the pallet branch of
                    ' PDB_TrovaVuoto is skipped here, and bStorna is False, so quantities are
                    ' added.
                    For Each ResDataRow As DataRow In dttEc.Rows
                        PDB_TrovaVuoto(NTSCStr(ResDataRow("ec_codart")), NTSCDec(ResDataRow("ec_quant")), False, NTSCShort(0), NTSCDec(ResDataRow("ec_colli")))
                    Next
                    ' Balances and deliveries are filled for every customer, but the deposit
                    ' amount is created only for charged customers.
                    If TestClienteVuoti() = PDB_ADDEBITOVUOTI Then
                        PDB_CalcolaVuoti = PDB_CalcoloCauzione()
                    End If
                End If
                ' Cleared on both the normal path and in the Catch, so a failure cannot leave
                ' later calls permanently skipped.
                PDB_Calcolo = False 'anti-loop calcola vuoti
            End If

        Catch ex As Exception
            PDB_Calcolo = False 'anti-loop calcola vuoti
            GestErr(ex, Me)
            PDB_CalcolaVuoti = False
        End Try
    End Function

    Public Overridable Function PDB_CalcoloCauzione() As Boolean
        PDB_CalcoloCauzione = True
        Try
            Dim PDB_RESO As Boolean = False
            ' For warehouse documents, the causale's tb_rescli decides whether the document counts
            ' as a return (value 1). Other types are treated as sales.
            If NTSCStr(dttEt.Rows(0)("et_tipork")) = "M" Then 'Per i documenti di magazzino leggo su quale causale segna reso
                Dim PDB_RESO_CAUM As Decimal = 0
                PDB_vCampo(Me.strDittaCorrente, "TABCAUM", "tb_rescli", String.Format("tb_codcaum={0}", NTSCInt(dttEt.Rows(0)("et_causale"))), PDB_RESO_CAUM)
                PDB_RESO = (PDB_RESO_CAUM = 1)
            End If
            ' Stops with False before anything is changed when no usable deposit article is
            ' configured.
            If PDB_VerificaArticoloCauzione() = False Then
                PDB_CalcoloCauzione = False
            Else
                ' In row mode, an existing deposit row is removed before a new one is added, so
                ' the document never keeps two deposit rows from successive runs.
                If PDB_CauzioneSuSpese = False Then
                    'Se la cauzione non è gestita sulle spese, ma una volta sola all'inizio del documento devo cancellare le righe così da forzare il ricalcolo
                    For nIndex As Integer = 0 To dttEc.Rows.Count - 1
                        Dim dataRowR1 As DataRow = dttEc.Rows(nIndex)
                        If NTSCStr(dataRowR1("ec_codart")) = PDB_ArticoloCauzione Then
                            Call ThrowRemoteEvent(New NTSEventArgs("ELIMINACAU", NTSCInt(dttEc.Rows(nIndex)("ec_riga")).ToString & "|"))
                            Exit For
                        End If
                    Next
                End If
                ' Sums delivered minus returned quantity times price over all slots; for a return
                ' the sign is flipped. Example with delivered 10, returned 4 and price 0.50: a
                ' sale gives 5 - 2 = 3.00, and a return gives -5 + 2 = -3.00.
                Dim DECimporto As Decimal = 0
                For inx As Integer = 1 To MAX_VUOTI
                    If PDB_RESO = True Then
                        DECimporto += (NTSCDec(dttEtc.Rows(0)("tm_hhconsvuoto" & inx.ToString)) * NTSCDec(dttEtc.Rows(0)("tm_hhprzvuoto" & inx.ToString))) * -1
                        DECimporto += (NTSCDec(dttEtc.Rows(0)("tm_hhresovuoto" & inx.ToString)) * NTSCDec(dttEtc.Rows(0)("tm_hhprzvuoto" & inx.ToString)))
                    Else 'Vendita
                        DECimporto += (NTSCDec(dttEtc.Rows(0)("tm_hhconsvuoto" & inx.ToString)) * NTSCDec(dttEtc.Rows(0)("tm_hhprzvuoto" & inx.ToString)))
                        DECimporto -= (NTSCDec(dttEtc.Rows(0)("tm_hhresovuoto" & inx.ToString)) * NTSCDec(dttEtc.Rows(0)("tm_hhprzvuoto" & inx.ToString)))
                    End If
                Next
                ' Types N and J invert the total once more, so a sale-signed 3.00 becomes -3.00 on
                ' these documents.
                If NTSCStr(dttEt.Rows(0)("et_tipork")) = "N" OrElse NTSCStr(dttEt.Rows(0)("et_tipork")) = "J" Then
                    DECimporto = DECimporto * -1
                End If
                'Caso particolare documento senza vuoti: salva comunque il record di bolli a zero
                If DECimporto = 0 AndAlso PDB_CauzioneSuSpese = True Then
                    dttEt.Rows(0)("et_flboll") = "S"
                    dttEt.Rows(0)("et_bolli") = DECimporto
                End If

                ' A positive total becomes either the header fee or a deposit row with quantity 1
                ' and the total as its unit price.
                If DECimporto > 0 Then
                    If PDB_CauzioneSuSpese = True Then
                        dttEt.Rows(0)("et_flboll") = "S"
                        dttEt.Rows(0)("et_bolli") = DECimporto
                    Else
                        ' The new row is appended, so its index is Rows.Count - 1, both for
                        ' filling it and for RecordSalva.
                        dttEc.Rows.Add(dttEc.NewRow())
                        Dim dataRowC1 As DataRow = dttEc.Rows(dttEc.Rows.Count - 1)
                        dataRowC1("codditt") = "."
                        ' The company code written here replaces the "." set just above.
                        dataRowC1("codditt") = strDittaCorrente
                        dataRowC1("ec_codart") = PDB_ArticoloCauzione
                        dataRowC1("ec_colli") = 0
                        dataRowC1("ec_quant") = 1
                        ' The amount goes into ec_preziva when et_scorpo is "S", otherwise into
                        ' ec_prezzo. The list price, discounts and commissions are zeroed so they
                        ' cannot alter the amount.
                        If NTSCStr(dttEt.Rows(0)("et_scorpo")) = "S" Then
                            dataRowC1("ec_preziva") = DECimporto
                        Else
                            dataRowC1("ec_prezzo") = DECimporto
                        End If
                        dataRowC1("ec_prelist") = 0
                        dataRowC1("ec_scont1") = 0
                        dataRowC1("ec_scont2") = 0
                        dataRowC1("ec_scont3") = 0
                        dataRowC1("ec_scont4") = 0
                        dataRowC1("ec_scont5") = 0
                        dataRowC1("ec_scont6") = 0
                        dataRowC1("ec_provv") = 0
                        dataRowC1("ec_provv2") = 0
                        dataRowC1 = Nothing
                        'Salvo la riga per problemi d'integrità con la classe Lotti
                        If Me.RecordSalva(dttEc.Rows.Count - 1) = False Then
                            dttEc.Rows(dttEc.Rows.Count - 1).Delete()
                            PDB_CalcoloCauzione = False
                        End If
                    End If
                End If
                ' A negative total is written as quantity -1 with the absolute amount as price.
                ' For example, -3.00 becomes quantity -1 at price 3.00, which keeps the row total
                ' negative.
                If DECimporto < 0 Then
                    If PDB_CauzioneSuSpese = True Then
                        dttEt.Rows(0)("et_flboll") = "S"
                        dttEt.Rows(0)("et_bolli") = DECimporto
                    Else
                        dttEc.Rows.Add(dttEc.NewRow())
                        Dim dataRowC1 As DataRow = dttEc.Rows(dttEc.Rows.Count - 1)
                        dataRowC1("codditt") = "."
                        dataRowC1("codditt") = strDittaCorrente
                        dataRowC1("ec_codart") = PDB_ArticoloCauzione
                        dataRowC1("ec_colli") = 0
                        dataRowC1("ec_quant") = -1
                        If NTSCStr(dttEt.Rows(0)("et_scorpo")) = "S" Then
                            dataRowC1("ec_preziva") = Math.Abs(DECimporto)
                        Else
                            dataRowC1("ec_prezzo") = Math.Abs(DECimporto)
                        End If
                        dataRowC1("ec_prelist") = 0
                        dataRowC1("ec_scont1") = 0
                        dataRowC1("ec_scont2") = 0
                        dataRowC1("ec_scont3") = 0
                        dataRowC1("ec_scont4") = 0
                        dataRowC1("ec_scont5") = 0
                        dataRowC1("ec_scont6") = 0
                        dataRowC1("ec_provv") = 0
                        dataRowC1("ec_provv2") = 0
                        dataRowC1 = Nothing
                        'Salvo la riga per problemi d'integrità con la classe Lotti
                        If Me.RecordSalva(dttEc.Rows.Count - 1) = False Then
                            dttEc.Rows(dttEc.Rows.Count - 1).Delete()
                            PDB_CalcoloCauzione = False
                        End If
                    End If

                End If
            End If
        Catch ex As Exception
            GestErr(ex, Me)
            PDB_CalcoloCauzione = False
        End Try
    End Function
    ''' <summary>
    ''' Accepts an empty article code only in fee mode. Otherwise the code must have a non-empty
    ''' ARTICO description. Any False result raises a translated message event for the user.
    ''' </summary>
    Public Overridable Function PDB_VerificaArticoloCauzione() As Boolean
        PDB_VerificaArticoloCauzione = True
        Try
            If PDB_ArticoloCauzione = "" Then
                If PDB_CauzioneSuSpese = False Then 'Se voglio gestirla sulle spese allora non ha senso recuperare l'articolo
                    PDB_VerificaArticoloCauzione = False
                End If
            Else
                'Verifico che esista il Codice articolo
                Dim Articolo As String = ""
                ' CStrSQL is applied to the code because it is concatenated into a filter string.
                PDB_vCampo(Me.strDittaCorrente, "ARTICO", "ar_descr", "ar_codart=" & CStrSQL(PDB_ArticoloCauzione), Articolo)
                PDB_VerificaArticoloCauzione = (Articolo <> "")
            End If
            If PDB_VerificaArticoloCauzione = False Then
                Call ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 128679562036875785, "Codice articolo cauzione non trovato. Non è possibile addebitare la cauzione al cliente. Il codice articolo deve essere specificato nel registro di Business (PDB_ArticoloCauzione)")))
            End If
        Catch ex As Exception
            GestErr(ex, Me)
            PDB_VerificaArticoloCauzione = False
        End Try
    End Function

    ''' <summary>
    ''' Default used by PDB_CalcolaVuoti: it saves returned quantities before clearing.
    ''' </summary>
    Private Sub PDB_AzzeraVuoti()
        PDB_AzzeraVuoti(True)
    End Sub
    ''' <summary>
    ''' Empties VuotiResi in both modes. With True it first collects each non-blank slot's returned
    ''' quantity. With False it empties VuotiResiMod instead. It then blanks all six columns of
    ''' every slot, which PDB_CaricaVuoti relies on when it looks for free slots.
    ''' </summary>
    Public Overridable Sub PDB_AzzeraVuoti(ByVal SalvaResi As Boolean)
        Try
            VuotiResi.Clear()
            For inx As Integer = 1 To MAX_VUOTI

                If SalvaResi = True Then
                    'Salvo i resi
                    If NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)).Trim > "" Then
                        ' Dictionary.Add throws on a repeated article code; the exception stops
                        ' the wipe and goes to GestErr.
                        VuotiResi.Add(NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)), NTSCInt(dttEtc.Rows(0)("tm_hhresovuoto" & inx.ToString)))
                    End If
                Else
                    VuotiResiMod.Clear()
                End If

                dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString) = ""
                dttEtc.Rows(0)("tm_hhdesvuoto" & inx.ToString) = ""
                dttEtc.Rows(0)("tm_hhprzvuoto" & inx.ToString) = 0
                dttEtc.Rows(0)("tm_hhprecvuoto" & inx.ToString) = 0
                dttEtc.Rows(0)("tm_hhconsvuoto" & inx.ToString) = 0
                dttEtc.Rows(0)("tm_hhresovuoto" & inx.ToString) = 0
            Next
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the slots in three passes: customer balances, then this document's saved movements,
    ''' then the saved returned quantities.
    ''' </summary>
    Public Overridable Sub PDB_CaricaVuoti()
        Try
            Dim PDB_dttEtc As New DataTable
            Call PDB_LetturaSaldiVuoti()
            'Lettura vuoti resi sul documento. Bloccare con Lotto per documenti a rotazione
            If oClhGsre.PDB_LetturaVuotiDocumento(strDittaCorrente, NTSCStr(dttEt.Rows(0)("et_tipork")), NTSCInt(dttEt.Rows(0)("et_anno")), NTSCStr(dttEt.Rows(0)("et_serie")), NTSCInt(dttEt.Rows(0)("et_numcom")), PDB_dttEtc) = True Then
                For Each PDB_dataRowEtc As DataRow In PDB_dttEtc.Rows
                    For inx As Integer = 1 To MAX_VUOTI
                        ' Takes the first slot that is blank or already holds this code. Slots
                        ' fill from 1 upward, so an existing code is found before the first blank.
                        ' For example, with slots "A", "B" and then a blank, code "B" goes to slot
                        ' 2 and code "C" to slot 3.
                        If NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)).Trim = "" _
                        Or NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)) = NTSCStr(PDB_dataRowEtc("mvv_codart")) Then
                            dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString) = NTSCStr(PDB_dataRowEtc("mvv_codart"))
                            Dim Articolo As String = ""
                            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_descr", "ar_codart=" & CStrSQL(NTSCStr(PDB_dataRowEtc("mvv_codart"))), Articolo)
                            dttEtc.Rows(0)("tm_hhdesvuoto" & inx.ToString) = Articolo
                            dttEtc.Rows(0)("tm_hhprzvuoto" & inx.ToString) = NTSCDec(PDB_dataRowEtc("mvv_prezzo"))
                            ' Movement type "C" lowers the previous balance. Any other type raises
                            ' both the previous balance and the returned quantity.
                            If NTSCStr(PDB_dataRowEtc("mvv_tipo")) = "C" Then 'Originale direttamente dal documento, sia vendita che reso mvv_tipo
                                dttEtc.Rows(0)("tm_hhprecvuoto" & inx.ToString) = NTSCDec(dttEtc.Rows(0)("tm_hhprecvuoto" & inx.ToString)) - NTSCDec(PDB_dataRowEtc("mvv_quant"))
                            Else
                                dttEtc.Rows(0)("tm_hhprecvuoto" & inx.ToString) = NTSCDec(dttEtc.Rows(0)("tm_hhprecvuoto" & inx.ToString)) + NTSCDec(PDB_dataRowEtc("mvv_quant"))
                                dttEtc.Rows(0)("tm_hhresovuoto" & inx.ToString) = NTSCDec(dttEtc.Rows(0)("tm_hhresovuoto" & inx.ToString)) + NTSCDec(PDB_dataRowEtc("mvv_quant"))
                            End If
                            ' Pushing the loop variable past the limit ends the For after this
                            ' iteration, so each movement lands in one slot only.
                            inx = MAX_VUOTI + 1 'esci
                        End If
                    Next
                Next
            End If
            'Rispristino i resi vedi INC000024890518
            For inx As Integer = 1 To MAX_VUOTI
                ' A value in VuotiResiMod replaces the slot's returned quantity. Otherwise a
                ' non-zero VuotiResi value does so; a zero there keeps what the movements loaded.
                ' For example, VuotiResi("A") = 4 sets slot A's returned quantity to 4.
                If VuotiResiMod.ContainsKey(NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString))) Then
                    dttEtc.Rows(0)("tm_hhresovuoto" & inx.ToString) = VuotiResiMod(NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)))
                ElseIf VuotiResi.ContainsKey(NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString))) Then
                    If VuotiResi(NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString))) <> 0 Then
                        dttEtc.Rows(0)("tm_hhresovuoto" & inx.ToString) = VuotiResi(NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)))
                    End If
                End If
            Next
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' For each empty with a customer balance, fills a slot with its description, a price and the
    ''' balance added to tm_hhprecvuoto. The price is nonzero only for charged customers.
    ''' </summary>
    Public Overridable Sub PDB_LetturaSaldiVuoti()
        Dim dtbSaldi As New DataTable
        Dim inx As Integer
        Dim PDB_nCodcf As Integer = 0
        Dim PDB_SaldoPrecedente As Decimal = 0
        Dim PDB_PrezzoBase As Decimal = 0
        Dim PDB_nCodlis As Integer = 0
        Dim PDB_TipoPrezzo As String = "N"

        Try
            ' Balances are read by customer account only, not by document.
            If oClhGsre.PDB_LetturaSaldiVuoti(strDittaCorrente, NTSCInt(dttEt.Rows(0)("et_conto")), dtbSaldi) Then
                For Each PDB_dataRow As DataRow In dtbSaldi.Rows
                    ' Reset for each balance row so that a price or balance from the previous
                    ' article cannot carry over.
                    PDB_PrezzoBase = 0
                    PDB_SaldoPrecedente = 0
                    PDB_nCodlis = 0
                    PDB_TipoPrezzo = "N"

                    ' Re-evaluated for every balance row, which means one ANAGRA read per row.
                    If TestClienteVuoti() = PDB_ADDEBITOVUOTI Then
                        Dim CondComm As New NTSCondCommerciali
                        CondComm.bCalcolaPrezzo = True
                        CondComm.Input.strCodart = NTSCStr(PDB_dataRow("sv_codart"))
                        CondComm.Input.nCodlavo = 0 ' lavorazione
                        CondComm.Input.lConto = NTSCInt(dttEt.Rows(0)("et_conto"))  'item di cliente
                        CondComm.Input.nListino = NTSCInt(dttEt.Rows(0)("et_listino"))  'listino
                        CondComm.Input.strUnmis = ""
                        CondComm.Input.bPrezziPerUnmis = False
                        CondComm.Input.bConsideraPrezziUnmis = False
                        CondComm.Input.nFase = 0
                        CondComm.Input.strTipoval = "P"
                        CondComm.Input.bConspromo = True
                        CondComm.Input.nCodpromo = 0
                        CondComm.Input.lLotto = 0 'lotto chiave (opzionale)
                        CondComm.Input.dtDatdoc = NTSCDate(dttEt.Rows(0)("et_datcom"))
                        CondComm.Input.nCodvalu = 0
                        ' The balance quantity is passed in, so quantity-dependent price
                        ' conditions use the outstanding balance.
                        CondComm.Input.dQuant = NTSCDec(PDB_dataRow("Saldo"))
                        CondComm.Input.dDivisorePrezzo = 1
                        CondComm.Input.strDitta = strDittaCorrente
                        If (DirectCast(oCleComm, CLELBMENU)).CercaCondCommerciali(CondComm) = False Then
                            ' Assigning Nothing to a Decimal yields 0, so a failed price lookup
                            ' leaves the slot price at zero.
                            PDB_PrezzoBase = Nothing
                        Else
                            PDB_PrezzoBase = CondComm.OutputPrezzo.dPrezzo
                        End If
                    End If
                    For inx = 1 To MAX_VUOTI
                        If NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)).Trim = "" _
                        Or NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)) = NTSCStr(PDB_dataRow("sv_codart")) Then
                            dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString) = NTSCStr(PDB_dataRow("sv_codart"))
                            Dim Articolo As String = ""
                            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_descr", "ar_codart=" & CStrSQL(NTSCStr(PDB_dataRow("sv_codart"))), Articolo)
                            dttEtc.Rows(0)("tm_hhdesvuoto" & inx.ToString) = Articolo
                            ' The price overwrites any price already on the slot, while the
                            ' balance accumulates.
                            dttEtc.Rows(0)("tm_hhprzvuoto" & inx.ToString) = PDB_PrezzoBase
                            dttEtc.Rows(0)("tm_hhprecvuoto" & inx.ToString) = NTSCDec(dttEtc.Rows(0)("tm_hhprecvuoto" & inx.ToString)) + NTSCDec(PDB_dataRow("Saldo"))
                            inx = MAX_VUOTI + 1 'esci
                        End If
                    Next
                Next
            End If
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Articles flagged ar_hhvuoto = "S" are empties themselves; any other article is expanded
    ''' through its bill of materials. A positive container code adds that container's empty, using
    ''' the number of packages as its quantity.
    ''' </summary>
    Public Overridable Sub PDB_TrovaVuoto(ByVal strCodart As String, ByVal dQtaArt As Decimal, ByVal bStorna As Boolean, ByVal intContenitore As Integer, ByVal dColli As Decimal)
        Try
            Dim dQtaArtComp As Decimal = dQtaArt
            Dim strVuoto As String = ""
            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhvuoto", "ar_codart=" & CStrSQL(strCodart), strVuoto)
            If strVuoto = "S" Then
                'Articolo vuoto con minorazione al deposito
                Call PDB_InserVuotoCastelletto(strCodart, dQtaArtComp, bStorna)
            Else
                'Scorre la distinta base e cerca eventuali sottoarticoli vuoti
                Call PDB_ScorreDistintaBase(strCodart, dQtaArtComp, bStorna)
            End If
            'Inserisce il vuoto eventuale associato al pallet
            If intContenitore > 0 Then
                Dim strArtCont As String = ""
                ' The container table maps the container code to an article, which must itself be
                ' flagged as empty to be counted.
                PDB_vCampo(strDittaCorrente, "TABHHCN", "tb_codart", "tb_codhhcn=" & intContenitore.ToString, strArtCont)
                strVuoto = ""
                PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhvuoto", "ar_codart=" & CStrSQL(strArtCont), strVuoto)
                If strVuoto = "S" Then
                    'Articolo vuoto con minorazione al deposito
                    Call PDB_InserVuotoCastelletto(strArtCont, dColli, bStorna)
                End If
            End If
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Walks the bill of materials depth first. Empty children are recorded with their md_quant,
    ''' and other children are expanded in the same way. A failed lookup raises its message only
    ''' when one was returned.
    ''' </summary>
    Private Sub PDB_ScorreDistintaBase(ByVal strCodart As String, ByVal dQta As Decimal, ByVal bStorna As Boolean)
        Dim strVuoto As String = ""
        Dim dttTmp As DataTable = New DataTable
        Dim dttFigli As DataTable = New DataTable
        Dim strMsg As String = ""
        Dim intErrAt As Integer = 0
        Dim dQtaTmp As Decimal = 0
        Dim nTmp1 As Integer = 0
        Dim nTmp2 As Integer = 0
        Dim nTmp3 As Integer = 0
        Dim nTmp4 As Integer = 0
        'Estrazione dei figli iniziali
        If DirectCast(oCleComm, CLELBMENU).TrattaDbDoc_TrovaFiglieLav(dttTmp, dttFigli, _
                    "0", True, False, True, _
                    strDittaCorrente, strMsg, _
                    strCodart, 0, 1, _
                    NTSCDate(dttEt.Rows(0)("et_datcom")), 0, " ", 0, _
                    NTSCDate(dttEt.Rows(0)("et_datcom")), dQta, dQta, 0, "", 0, intErrAt, _
                    dQtaTmp, "N", "", "", 0, nTmp1, nTmp2, nTmp3, nTmp4, _
                    False, "", "", 0, 0, "", "", "", "", "", "", "", dtoGestStab.nCodStab) = False Then
            If strMsg <> "" Then
                Call ThrowRemoteEvent(New NTSEventArgs("", strMsg))
            End If
        Else
            For Each DataRowFigli As DataRow In dttTmp.Rows
                ' Starting from "N" means that a failed flag lookup treats the child as non-empty,
                ' so the child is expanded further instead of being recorded.
                strVuoto = "N"
                PDB_vCampo(strDittaCorrente, "ARTICO", "ar_hhvuoto", "ar_codart=" & CStrSQL(DataRowFigli("md_codfigli")), strVuoto)
                If strVuoto = "S" Then
                    'Articolo vuoto con minorazione al deposito
                    Call PDB_InserVuotoCastelletto(NTSCStr(DataRowFigli("md_codfigli")), NTSCDec(DataRowFigli("md_quant")), bStorna)
                Else
                    Call PDB_ScorreDistintaBase(NTSCStr(DataRowFigli("md_codfigli")), NTSCDec(DataRowFigli("md_quant")), bStorna)
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Adds or subtracts a quantity on the slot of one empty, pricing it when the customer is
    ''' charged. Type N documents are skipped entirely. With bStorna True only the price lookup runs
    ''' and no slot is changed.
    ''' </summary>
    Public Sub PDB_InserVuotoCastelletto(ByVal strCodart As String, ByVal dQtaArt As Decimal, ByVal bStorna As Boolean)
        Try
            Dim intQtaVuoto As Integer = 1
            Dim dPrzVuoto, qta_reso As Decimal
            dPrzVuoto = 0
            qta_reso = 0
            Dim ind As Integer = 0
            Dim strVuoto As String = ""
            Dim PDB_RESO As Boolean = False
            ' Same return detection as in PDB_CalcoloCauzione, so that both methods agree on the
            ' sign of quantities.
            If NTSCStr(dttEt.Rows(0)("et_tipork")) = "M" Then 'Per i documenti di magazzino leggo su quale causale segna reso
                Dim PDB_RESO_CAUM As Decimal = 0
                PDB_vCampo(Me.strDittaCorrente, "TABCAUM", "tb_rescli", String.Format("tb_codcaum={0}", NTSCInt(dttEt.Rows(0)("et_causale"))), PDB_RESO_CAUM)
                PDB_RESO = (PDB_RESO_CAUM = 1)
            End If
            'NB i correttivi anagrafici non generano vuoti
            If NTSCStr(dttEt.Rows(0)("et_tipork")) <> "N" Then
                dPrzVuoto = 0
                qta_reso = 0
                ind = 0
                If TestClienteVuoti() = PDB_ADDEBITOVUOTI Then
                    Dim CondComm As New NTSCondCommerciali
                    CondComm.bCalcolaPrezzo = True
                    CondComm.Input.strCodart = strCodart
                    CondComm.Input.nCodlavo = 0 ' lavorazione
                    CondComm.Input.lConto = NTSCInt(dttEt.Rows(0)("et_conto"))  'item di cliente
                    CondComm.Input.nListino = NTSCInt(dttEt.Rows(0)("et_listino"))  'listino
                    CondComm.Input.strUnmis = ""
                    CondComm.Input.bPrezziPerUnmis = False
                    CondComm.Input.bConsideraPrezziUnmis = False
                    CondComm.Input.nFase = 0
                    CondComm.Input.strTipoval = "P" 'siempre P
                    CondComm.Input.bConspromo = True
                    CondComm.Input.nCodpromo = 0
                    CondComm.Input.lLotto = 0 'lotto chiave (opzionale)
                    CondComm.Input.dtDatdoc = NTSCDate(dttEt.Rows(0)("et_datcom"))
                    CondComm.Input.nCodvalu = 0
                    ' The quantity of the empty is passed to the price lookup, so quantity breaks
                    ' apply to it.
                    CondComm.Input.dQuant = dQtaArt
                    CondComm.Input.dDivisorePrezzo = 1
                    CondComm.Input.strDitta = strDittaCorrente
                    If (DirectCast(oCleComm, CLELBMENU)).CercaCondCommerciali(CondComm) = False Then
                        dPrzVuoto = Nothing
                    Else
                        dPrzVuoto = CondComm.OutputPrezzo.dPrezzo
                    End If
                End If
                If Not bStorna Then
                    For inx As Integer = 1 To MAX_VUOTI
                        If (NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)).Trim = "" Or NTSCStr(dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString)) = strCodart) Then
                            dttEtc.Rows(0)("tm_hhvuoto" & inx.ToString) = strCodart
                            Dim Articolo As String = ""
                            PDB_vCampo(strDittaCorrente, "ARTICO", "ar_descr", "ar_codart=" & CStrSQL(strCodart), Articolo)
                            dttEtc.Rows(0)("tm_hhdesvuoto" & inx.ToString) = Articolo
                            ' The latest computed price overwrites the slot price every time the
                            ' empty is added.
                            dttEtc.Rows(0)("tm_hhprzvuoto" & inx.ToString) = dPrzVuoto
                            ' A return subtracts and a sale adds. For example, 12 on a slot
                            ' holding 6 gives 18 for a sale and -6 for a return.
                            If PDB_RESO Then
                                dttEtc.Rows(0)("tm_hhconsvuoto" & inx.ToString) = NTSCDec(dttEtc.Rows(0)("tm_hhconsvuoto" & inx.ToString)) - dQtaArt
                            Else 'Vendita
                                dttEtc.Rows(0)("tm_hhconsvuoto" & inx.ToString) = NTSCDec(dttEtc.Rows(0)("tm_hhconsvuoto" & inx.ToString)) + dQtaArt
                            End If
                            inx = MAX_VUOTI + 1
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    ''' <summary>
    ''' String wrapper over the Object overload. On lookup failure sValore is left unchanged, which
    ''' is why callers set it beforehand. A value of Nothing gives "" and False. A database null
    ''' arrives as DBNull.Value, not Nothing, and is passed to NTSCStr.
    ''' </summary>
    Public Overridable Function PDB_vCampo(ByVal sDitta As String, ByVal sTabella As String, ByVal sCampo As String, ByVal sCondizione As String, ByRef sValore As String) As Boolean
        Dim vValore As Object = Nothing
        PDB_vCampo = PDB_vCampo(sDitta, sTabella, sCampo, sCondizione, vValore)
        If PDB_vCampo Then
            Try
                If vValore Is Nothing Then
                    sValore = ""
                    PDB_vCampo = False
                Else
                    sValore = NTSCStr(vValore)
                    PDB_vCampo = True
                End If
            Catch ex As Exception
                GestErr(ex, Me)
                PDB_vCampo = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Decimal wrapper. A found value that is not numeric gives 0 but still returns True. Nothing
    ''' gives 0 and False, and a failed lookup leaves sValore unchanged.
    ''' </summary>
    Public Overridable Function PDB_vCampo(ByVal sDitta As String, ByVal sTabella As String, ByVal sCampo As String, ByVal sCondizione As String, ByRef sValore As Decimal) As Boolean
        Dim vValore As Object = Nothing
        PDB_vCampo = PDB_vCampo(sDitta, sTabella, sCampo, sCondizione, vValore)
        If PDB_vCampo Then
            Try
                If vValore Is Nothing Then
                    sValore = 0
                    PDB_vCampo = False
                Else
                    If IsNumeric(vValore) Then
                        sValore = NTSCDec(vValore)
                    Else
                        sValore = 0
                    End If
                    PDB_vCampo = True
                End If
            Catch ex As Exception
                GestErr(ex, Me)
                PDB_vCampo = False
            End Try
        End If
    End Function

    ''' <summary>
    ''' Succeeds only when the filter returns exactly one row. No row or several rows return False
    ''' and leave oValore unchanged, and a missing column raises into the Catch.
    ''' </summary>
    Public Overridable Function PDB_vCampo(ByVal sDitta As String, ByVal sTabella As String, ByVal sCampo As String, ByVal sCondizione As String, ByRef oValore As Object) As Boolean
        Dim dsTmp As DataSet
        Dim bRet As Boolean = False
        Try
            dsTmp = Nothing
            Call oClhGsre.LeggiTabellaSemplice(sDitta, sTabella, dsTmp, False, sCondizione)
            If dsTmp.Tables(0).Rows.Count = 1 Then
                oValore = dsTmp.Tables(0).Rows(0).Item(sCampo)
                bRet = True
            End If
        Catch ex As Exception
            GestErr(ex, Me)
            bRet = False
        End Try
        Return bRet
    End Function


    ''' <summary>
    ''' Empties are saved only after the base generation succeeds and only for documents with
    ''' et_proforma = "N". The reset afterwards runs whatever the outcome and clears both return
    ''' maps and all slots.
    ''' </summary>
    Public Overrides Function GeneraDocumento(bEsiste As Boolean) As Boolean
        GeneraDocumento = False
        GeneraDocumento = MyBase.GeneraDocumento(bEsiste)
        If GeneraDocumento AndAlso NTSCStr(dttEt.Rows(0)("et_proforma")) = "N" Then
            GeneraDocumento = PDB_SalvaVuoti(NTSCStr(dttEt.Rows(0)("et_tipork")), NTSCInt(dttEt.Rows(0)("et_anno")), NTSCStr(dttEt.Rows(0)("et_serie")), NTSCInt(dttEt.Rows(0)("et_numcom")), NTSCDate(dttEt.Rows(0)("et_datcom")), NTSCInt(dttEt.Rows(0)("et_conto")), dttEtc.Rows(0))
        End If
        PDB_AzzeraVuoti(False)
    End Function

    ''' <summary>
    ''' Slots and both return maps are cleared only when the base deletion succeeds.
    ''' </summary>
    Public Overrides Function CancellaDocumento() As Boolean
        CancellaDocumento = False
        CancellaDocumento = MyBase.CancellaDocumento()
        If CancellaDocumento Then
            Call PDB_AzzeraVuoti(False)
        End If
    End Function

    ''' <summary>
    ''' Document types outside PDB_TIPIDOCUMENTO are skipped and return True. The slot row is handed
    ''' to the helper together with the document key, date and account.
    ''' </summary>
    Public Overridable Function PDB_SalvaVuoti(ByVal et_tipork As String, ByVal et_anno As Integer, ByVal et_serie As String, ByVal et_numdoc As Integer, ByVal et_datdoc As Date, et_conto As Integer, dataRow As DataRow) As Boolean
        PDB_SalvaVuoti = True
        Try
            If et_tipork Like PDB_TIPIDOCUMENTO Then
                PDB_SalvaVuoti = oClhGsre.PDB_SalvaVuoti(strDittaCorrente, et_tipork, et_anno, et_serie, et_numdoc, et_datdoc, et_conto, dataRow)
            End If
        Catch ex As Exception
            GestErr(ex, Me)
            PDB_SalvaVuoti = False
        End Try
    End Function

End Class
