''' <summary>
''' Manages one editable table in a shared DataSet and also turns a multi-line return message into
''' log lines. The work is done through a CLD15HHLC data-layer object. Init must run first: it wires
''' oCldHhlc. GetData then loads the rows, records the company code in strDittaCorrente, stores the
''' DataSet in dsShared and attaches the column-change handlers. Edits are handled by
''' BeforeColUpdate and AfterColUpdate, which use reflection to dispatch to public per-column
''' methods named after the lower-cased column. Salva checks added and modified rows with
''' TestPreSalva, then writes the table back, with activity-log details when strActLog is "-1".
''' ElaboraEsito logs the return message line by line and uses TraduceErrore to append readable
''' descriptions to numbered errors.
''' </summary>
Public Class CLE15HHLC
    Inherits CLE__BASE

    ''' <summary>
    ''' Set by Init to the same object as ocldBase, typed as CLD15HHLC. It stays Nothing before
    ''' Init, so every data call below needs Init to have run.
    ''' </summary>
    Public oCldHhlc As CLD15HHLC
    ''' <summary>
    ''' These six values are assigned only here. Nothing in this class writes them, so each
    ''' read-only property below always returns its initializer.
    ''' </summary>
    Private Moduli_P As Integer = 548
    Private ModuliExt_P As Integer = 4096
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    Public ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get


    End Property
    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get


    End Property

    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get


    End Property
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get


    End Property
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get


    End Property
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get

    End Property


    ''' <summary>
    ''' The base Init always gets False and empty strings, so the caller's bFiller1, strFiller1 and
    ''' strFiller2 have no effect. strNomeDal is replaced only when it still equals "BD__BASE", so a
    ''' name set earlier is kept. If ocldBase is not a CLD15HHLC when the CType runs, it throws
    ''' InvalidCastException. The function returns True whatever the base call returns.
    ''' </summary>
    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bFiller1 As Boolean, ByVal strFiller1 As String, ByVal strFiller2 As String) As Boolean
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15HHLC"
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
        oCldHhlc = CType(ocldBase, CLD15HHLC)
        oCldHhlc.Init(oApp)
        Return True
    End Function
    ''' <summary>
    ''' strDittaCorrente is set first because the data-layer calls below, SetDefaultValue, Salva and
    ''' the lookup methods all filter by it. If the data layer returns False, Exit Function leaves
    ''' the implicit return value at its default, False, and dsShared and the handlers stay as they
    ''' were.
    ''' </summary>
    Public Function GetData(ByVal strDitta As String, ByRef Tipork As String, ByRef StatoEad As String, ByRef DaData As Date, ByRef AData As Date, ByRef ds As DataSet) As Boolean
        Dim bRet As Boolean = False

        Try
            strDittaCorrente = strDitta
            bRet = oCldHhlc.GetData(strDitta, Tipork, StatoEad, DaData, AData, ds)
            If bRet = False Then Exit Function
            'Imposto i default
            oCldHhlc.SetTableDefaultValueFromDB(strNomeTabella, ds)
            SetDefaultValue(ds)

            dsShared = ds
            ' The handlers are attached only after ds becomes dsShared. Each later column change
            ' in the table then passes through BeforeColUpdate and AfterColUpdate, and those
            ' dispatch to the per-column methods.
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanging, AddressOf Me.BeforeColUpdate
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf Me.AfterColUpdate
            'Leggo da settings se scrivere i db
            strActLog = oCldHhlc.GetSettingBus("BS15HHLC", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
            ' The setting defaults to "0". A single space means the setting gives no answer, and
            ' the application-wide ScriviActlogD flag decides. Only the value "-1" turns on
            ' activity logging in Salva.
            If strActLog = " " Then
                If oApp.ScriviActlogD Then strActLog = "-1"
            End If
            If strActLog = "-1" Then
                ' With logging on, these replace the values SetDefaultValue just set. For example,
                ' strActLogNomOggLog changes from "TESTHHDAA" to strNomeTabella.
                strActLogProg = "BS15HHLC"
                strActLogNomOggLog = strNomeTabella
                strActLogDesLog = oApp.Tr(Me, 128085961314171721, "Cauzioni liberate")
            End If

            ' Loading and setting defaults do not count as user edits, so the flag starts False.
            ' AfterColUpdate and Nuovo set it back to True.
            bHasChanges = False
            bRet = True
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try

        Return bRet
    End Function
    ''' <summary>
    ''' The new row takes the column defaults, including codditt = strDittaCorrente from
    ''' SetDefaultValue. Adding a row raises no column-change event, so bHasChanges is set here. If
    ''' GetData has not run, dsShared is Nothing and the NullReferenceException goes to GestErr.
    ''' </summary>
    Public Overrides Sub Nuovo()
        Try
            dsShared.Tables(strNomeTabella).Rows.Add(dsShared.Tables(strNomeTabella).NewRow)
            bHasChanges = True
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub
    'Ripristina le modifiche di una riga
    Public Overrides Function Ripristina(ByVal nRow As Integer, ByVal strFilter As String) As Boolean
        Dim bRet As Boolean = False

        Try

            If Not dsShared Is Nothing Then
                ' nRow indexes the rows matching strFilter, not the whole table. An index out of
                ' range makes the empty Catch return False. RejectChanges on an added row removes
                ' the row; on a modified row it restores the original values.
                dsShared.Tables(strNomeTabella).Select(strFilter)(nRow).RejectChanges()
            End If
            ' The flag is recomputed from the table instead of cleared, because other rows may
            ' still hold changes. GetChanges returns Nothing when no row is added, modified or
            ' deleted.
            bHasChanges = Not dsShared Is Nothing AndAlso Not dsShared.Tables(strNomeTabella).GetChanges() Is Nothing
            bRet = True
        Catch
        End Try

        Return bRet
    End Function
    Public Overrides Function Salva(ByVal bDelete As Boolean) As Boolean
        Dim bRet As Boolean = False

        Try
            'test salvataggio 
            If Not bDelete Then
                If Not TestPreSalva() Then
                    Return False
                End If
            End If

            ' The same table write is used in both branches. Only when strActLog is "-1" does it
            ' pass the program, object and description set in GetData or SetDefaultValue, so the
            ' write is recorded in the activity log.
            If strActLog <> "-1" Then
                bRet = oCldHhlc.ScriviTabellaSemplice(strDittaCorrente, strNomeTabella, dsShared.Tables(strNomeTabella), "", "", "")
            Else
                bRet = oCldHhlc.ScriviTabellaSemplice(strDittaCorrente, strNomeTabella, dsShared.Tables(strNomeTabella), strActLogProg, strActLogNomOggLog, strActLogDesLog)
            End If
            If bRet Then bHasChanges = False

            Return bRet
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try

    End Function

    Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)
        Try

            ' This reads the same setting through ocldBase, the object oCldHhlc also refers to
            ' after Init. The three log fields below are filled even when logging is off, but
            ' Salva uses them only when strActLog is "-1".
            strActLog = ocldBase.GetSettingBus("BS15HHLC", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
            If strActLog = " " Then
                If oApp.ScriviActlogD Then strActLog = "-1"
            End If
            strActLogProg = "BS15HHLC"
            strActLogNomOggLog = "TESTHHDAA"
            strActLogDesLog = oApp.Tr(Me, 128058229633449287, "CONSOLLE EAD")

            ' The table is addressed as "testhhdaa", not through strNomeTabella. GetData sets
            ' strDittaCorrente before it calls this method, so every row added later defaults to
            ' the current company.
            ds.Tables("testhhdaa").Columns("codditt").DefaultValue = strDittaCorrente
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub


    Public Overrides Function TestPreSalva() As Boolean
        Dim Righe() As DataRow
        Dim nRow As Integer = 0
        Dim bRetVal As Boolean = True
        Dim Ev As SOLNONEXEventArgs

        Try

            ' A state-only selection with no filter. Unchanged and deleted rows are not checked.
            Righe = dsShared.Tables(strNomeTabella).Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            For nRow = 0 To Righe.Length - 1
                ' ToString turns DBNull into an empty string, so a null number counts as missing.
                ' The loop goes on after a failure, so each offending row raises its own message,
                ' and one failure is enough for a False result.
                If Righe(nRow)("tm_hhnumdaa").ToString = "" Then
                    Ev = New SOLNONEXEventArgs("", oApp.Tr(Me, 127791222087187597, "Inserire un codice daa"))
                    ThrowRemoteEvent(Ev)
                    bRetVal = False
                End If
                If Righe(nRow)("tm_hhalffat").ToString = "" Then
                    ' This assignment is a real column change, so it passes through
                    ' BeforeColUpdate and AfterColUpdate and sets bHasChanges. It happens even
                    ' when validation fails.
                    Righe(nRow)("tm_hhalffat") = " "
                End If
            Next


        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
            bRetVal = False
        End Try

        Return bRetVal

    End Function

    Public Overridable Sub ElaboraEsito(MessaggioRitorno As String)

        Try
            ' The whole message is processed only when LogStart returns True, and LogStop is
            ' called only in that case.
            If LogStart("BN15HHLC", oApp.Tr(Me, 130367803161888330, "Consolle EAD") & vbCrLf) Then


                If Not String.IsNullOrWhiteSpace(MessaggioRitorno) Then
                    Dim righe As String() = MessaggioRitorno.Split(CType(vbCrLf, Char()))


                    For Each linea As String In righe
                        ' A line ending in "A" that splits on single spaces into exactly ten parts
                        ' is annotated. For example, "12 a b c d 7.3 e f g A" gets " -> Tracciato
                        ' errato. Riga: 12 Campo: 7.3". Part 0 is used as the row number, and part
                        ' 5 is used when its text before the first dot is numeric. Repeated spaces
                        ' create empty parts and change the count.
                        If linea.EndsWith("A", StringComparison.Ordinal) Then
                            Dim campi() As String = linea.Split(New Char() {" "c})

                            If campi.Length = 10 Then

                                linea &= " -> Tracciato errato. Riga: "
                                If IsNumeric(campi(0)) Then linea &= CInt(campi(0)) & " "
                                If IsNumeric(campi(5).Split("."c)(0)) Then linea &= "Campo: " & campi(5)

                            End If
                        End If
                        If linea.StartsWith("ARC:") Then
                            LogWrite("Numero ARC assegnato alla spedizione: " & linea.Substring(4), False)
                            linea = "----------------------------------"
                        End If
                        If linea.Contains("Violazione regola") Then
                            LogWrite(linea.Substring(0, linea.IndexOf("Violazione regola")), True)
                            linea = "----------------> " & linea.Substring(linea.IndexOf("Violazione regola"))
                        End If

                        If linea.Contains("Progressivo record:") Then
                            ' A comma-separated line with exactly four parts is annotated. Each
                            ' part's text after its first colon is the value: part 0 is the record
                            ' counter, part 1 the type, part 2 the field number and part 3 the
                            ' error code. A part with no colon makes index (1) throw, and the
                            ' outer Catch then ends the whole message.
                            Dim campi() As String = linea.Split(New Char() {","c})

                            If campi.Length = 4 Then

                                linea &= " -> "

                                ' ": C" in part 1 selects the "Movimento" label and the first
                                ' field table. Any other value gets "Garanzia", but field names
                                ' come only when part 1 contains ": F". With neither, "Campo: " is
                                ' appended with no name.
                                If campi(1).Contains(": C") Then
                                    linea &= "Movimento: "
                                Else
                                    linea &= "Garanzia: "
                                End If

                                ' The printed record number is the counter minus one. For
                                ' "Progressivo record: 5, x: C, y: 11, z: 18" this appends " ->
                                ' Movimento: 4 Campo: Codice prodotto Errore: (Scarto) Codice
                                ' prodotto errato". IsNumeric accepts the leading space in " 5".
                                If IsNumeric(campi(0).Split(":"c)(1)) Then linea &= (CInt(campi(0).Split(":"c)(1)) - 1) & " "
                                If IsNumeric(campi(2).Split(":"c)(1)) Then
                                    linea &= "Campo: "
                                    If campi(1).Contains(": C") Then
                                        ' Field numbers outside 1-35 match no Case and append
                                        ' nothing after "Campo: ".
                                        Select Case CInt(campi(2).Split(":"c)(1))
                                            Case 1 : linea &= "Valore fisso ALCOAV"
                                            Case 2 : linea &= "Codice accisa del soggetto obbligato"
                                            Case 3 : linea &= "Data della movimentazione o del rientro della terza copia"
                                            Case 4 : linea &= "Tipo record"
                                            Case 5 : linea &= "Tipo richiesta"
                                            Case 6 : linea &= "Identificativo registro: Tipo registro"
                                            Case 7 : linea &= "Identificativo registro: Codice Ufficio"
                                            Case 8 : linea &= "Case Identificativo registro: Anno protocollo"
                                            Case 9 : linea &= "Identificativo registro: Numero protocollo"
                                            Case 10 : linea &= "Case Identificativo registro: Numero progressivo record"
                                            Case 11 : linea &= "Codice prodotto"
                                            Case 12 : linea &= "Quantità In chilogrammi"
                                            Case 13 : linea &= "Quantità In litri anidri"
                                            Case 14 : linea &= "Quantità In litri idrati"
                                            Case 15 : linea &= "Campo obbligatoriamente assente"
                                            Case 16 : linea &= "Campo obbligatoriamente assente"
                                            Case 17 : linea &= "Campo obbligatoriamente assente"
                                            Case 18 : linea &= "Grado alcolico"
                                            Case 19 : linea &= "Tipo stoccaggio"
                                            Case 20 : linea &= "Volume nominale confezioni"
                                            Case 21 : linea &= "Numero delle confezioni"
                                            Case 22 : linea &= "Tipo documento"
                                            Case 23 : linea &= "Numero documento"
                                            Case 24 : linea &= "Data emissione documento/convalida"
                                            Case 25 : linea &= "Campo obbligatoriamente assente"
                                            Case 26 : linea &= "Provenienza / destinazione della merce (sigla paese comunitario)"
                                            Case 27 : linea &= "Mittente / Destinatario del prodotto."
                                            Case 28 : linea &= "Tipo movimentazione"
                                            Case 29 : linea &= "Causale di movimentazione"
                                            Case 30 : linea &= "Valore fisso 002 (accisa sospesa)"
                                            Case 31 : linea &= "Campo obbligatoriamente assente"
                                            Case 32 : linea &= "Note"
                                            Case 33 : linea &= "Numero progressivo DAA per l'ARC di riferimento"
                                            Case 34 : linea &= "Numero identificativo locale del Draft DAA"
                                            Case 35 : linea &= "Progressivo dettagli del DAA univoco"
                                        End Select

                                    End If
                                    If campi(1).Contains(": F") Then


                                        ' This table covers field numbers 1-13 only.
                                        Select Case CInt(campi(2).Split(":"c)(1))
                                            Case 1 : linea &= "Valore fisso ALCOAV"
                                            Case 2 : linea &= "Codice accisa del soggetto obbligato"
                                            Case 3 : linea &= "Data della movimentazione o del rientro della terza copia"
                                            Case 4 : linea &= "Tipo record"
                                            Case 5 : linea &= "Tipo richiesta"
                                            Case 6 : linea &= "Valore fisso 'C' (Cauzione)"
                                            Case 7 : linea &= "Importo complessivamente impegnato per le spedizioni"
                                            Case 8 : linea &= "Importo complessivamente svincolato per il rientro delle terze copie"
                                            Case 9 : linea &= "Importo complessivo nuovi provvedimenti accettati "
                                            Case 10 : linea &= "Importo complessivo provvedimenti scaduti"
                                            Case 11 : linea &= "Importo complessivo disponibile"
                                            Case 12 : linea &= "Codice fiscale del co-garante"
                                            Case 13 : linea &= "Note"
                                        End Select
                                    End If

                                    linea &= " "
                                End If
                                ' A code with no description in TraduceErrore leaves the line
                                ' ending in "Errore: ".
                                If IsNumeric(campi(3).Split(":"c)(1)) Then
                                    linea &= "Errore: "
                                    linea &= TraduceErrore(CInt(campi(3).Split(":"c)(1)))
                                End If

                            End If


                        End If

                        ' Lines that match none of the patterns above are logged unchanged, apart
                        ' from empty ones.
                        If Not String.IsNullOrEmpty(linea) Then LogWrite(linea, True)

                    Next

                End If
                LogStop()
            End If


        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try

    End Sub

    ''' <summary>
    ''' Returns an empty string for any code without a Case. These include 60, 69, 79, 82-84,
    ''' 103-113, 115-119, 135-137, zero, negatives and anything above 156. Each description starts
    ''' with "(Scarto)" or "(Segnalazione)", so the logged line carries that label.
    ''' </summary>
    Public Overridable Function TraduceErrore(ByVal nErrore As Integer) As String
        Dim ErrMsg As String = ""

        Select Case nErrore
            Case 1 : ErrMsg = "(Scarto) Rappresentazione del campo errata"
            Case 2 : ErrMsg = "(Scarto) Campo obbligatorio assente"
            Case 3 : ErrMsg = "(Scarto) Valore del campo errato"
            Case 4 : ErrMsg = "(Scarto) Record DATI DI CONTROLLO assente"
            Case 5 : ErrMsg = "(Scarto) Record DATI DI CONTROLLO duplicato"
            Case 6 : ErrMsg = "(Scarto) Codice accisa non censito o non utilizzabile"
            Case 7 : ErrMsg = "(Segnalazione) Codice fiscale o Partita IVA non associato al codice accisa"
            Case 8 : ErrMsg = "(Scarto) Piu' di un codice accisa presente nel file"
            Case 9 : ErrMsg = "(Scarto) Numero del protocollo errato"
            Case 10 : ErrMsg = "(Segnalazione) Identificativo del registro non rilasciato "
            Case 11 : ErrMsg = "(Segnalazione) Registro associato ad altro codice accisa"
            Case 12 : ErrMsg = "(Scarto) Presenza del campo non consentita"
            Case 13 : ErrMsg = "(Scarto) Record duplicato nel file"
            Case 14 : ErrMsg = "(Scarto) Dati periodici gia' presentati per la data di riferimento"
            Case 15 : ErrMsg = "(Scarto) Riga registro di carico/scarico gia' presente"
            Case 16 : ErrMsg = "(Scarto) Riga registro di carico/scarico gia' annullata"
            Case 17 : ErrMsg = "(Scarto) Riga registro di carico/scarico da annullare non presente"
            Case 18 : ErrMsg = "(Scarto) Codice prodotto errato"
            Case 19 : ErrMsg = "(Scarto) Data non consentita"
            Case 20 : ErrMsg = "(Scarto) Riga giacenza contabile gia' presente"
            Case 21 : ErrMsg = "(Scarto) Riga giacenza contabile gia' annullata"
            Case 22 : ErrMsg = "(Scarto) Riga giacenza contabile da annullare non presente"
            Case 23 : ErrMsg = "(Scarto) Mosto ottenuto In litri: lettura finale inferiore alla lettura iniziale"
            Case 24 : ErrMsg = "(Scarto) Codice prodotto equivalente non consentito"
            Case 25 : ErrMsg = "(Scarto) Tipo documento errato"
            Case 26 : ErrMsg = "(Scarto) Numero documento duplicato"
            Case 27 : ErrMsg = "(Scarto) Numero record dichiarato diverso da numero record presenti nel file"
            Case 28 : ErrMsg = "(Scarto) Non esiste il DAA cumulativo o il DAS collettivo"
            Case 29 : ErrMsg = "(Segnalazione) Importo disponibile dichiarato non verificabile"
            Case 30 : ErrMsg = "(Scarto) Riga garanzia gia' presente"
            Case 31 : ErrMsg = "(Scarto) Riga garanzia gia' annullata"
            Case 32 : ErrMsg = "(Scarto) Riga garanzia da annullare non presente"
            Case 33 : ErrMsg = "(Segnalazione) Importo disponibile dichiarato errato"
            Case 34 : ErrMsg = "(Scarto) Dati di riepilogo gia' presenti per il periodo di riferimento"
            Case 35 : ErrMsg = "(Scarto) Dati di riepilogo gia' annullati "
            Case 36 : ErrMsg = "(Scarto) Dati di riepilogo da annullare non presenti"
            Case 37 : ErrMsg = "(Scarto) Provvedimento non rilasciato"
            Case 38 : ErrMsg = "(Scarto) Provvedimento associato ad altro codice accisa"
            Case 39 : ErrMsg = "(Scarto) Provvedimento imputato ad altro capitolo/conto"
            Case 40 : ErrMsg = "(Scarto) Provvedimento emesso per importo diverso da importo dichiarato"
            Case 41 : ErrMsg = "(Scarto) Dati non richiesti per il mese di dicembre"
            Case 42 : ErrMsg = "(Segnalazione) Importo non congruente con dati giornalieri/crediti e riaccrediti"
            Case 43 : ErrMsg = "(Segnalazione) Totale importo non congruente con i dati riepilogativi corrispondenti"
            Case 44 : ErrMsg = "(Scarto) Causale non congruente con tipo movimentazione"
            Case 45 : ErrMsg = "(Segnalazione) Codice ufficio non di competenza del codice accisa"
            Case 46 : ErrMsg = "(Scarto) Causale non congruente con settore d'imposta"
            Case 47 : ErrMsg = "(Scarto) Causale non congruente con tipo documento"
            Case 48 : ErrMsg = "(Scarto) Codice prodotto non congruente con l'identificativo del registro"
            Case 49 : ErrMsg = "(Scarto) Codice fiscale o Partita IVA non associato al codice utente autorizzato"
            Case 50 : ErrMsg = "(Segnalazione) Registro non rilasciato telematicamente o annullato"
            Case 51 : ErrMsg = "(Scarto) L'importo scontato alla data eccede l'importo complessivo disponibile"
            Case 52 : ErrMsg = "(Scarto) Codice fiscale errato"
            Case 53 : ErrMsg = "(Scarto) Codice fiscale inesistente"
            Case 54 : ErrMsg = "(Scarto) Dati del ravvedimento gia' presenti per il periodo di riferimento indicato"
            Case 55 : ErrMsg = "(Scarto) Dati del ravvedimento gia' annullati "
            Case 56 : ErrMsg = "(Scarto) Dati del ravvedimento da annullare non presenti"
            Case 57 : ErrMsg = "(Segnalazione) Codice Destinatario/Proprietario non censito"
            Case 58 : ErrMsg = "(Scarto) Non risultano movimentazioni corrispondenti al documento indicato "
            Case 59 : ErrMsg = "(Segnalazione) Il registro non si riferisce al prodotto movimentato "
            Case 61 : ErrMsg = "(Scarto) Importo  interessi dovuti non congruente con gli altri dati del ravvedimento"
            Case 62 : ErrMsg = "(Segnalazione) Importo  interessi dovuti non verificabile"
            Case 63 : ErrMsg = "(Scarto) Richiesta non accolta a causa di attivita di accertamento In corso"
            Case 64 : ErrMsg = "(Scarto) Incongruenza tra Tipo documento e Tipo movimentazione"
            Case 65 : ErrMsg = "(Scarto) Codice posizione fiscale non consentito ai destinatari per il tipo documento"
            Case 66 : ErrMsg = "(Scarto) Non risulta indicata alcuna quantita"
            Case 67 : ErrMsg = "(Segnalazione) Codice fiscale o Partita IVA momentaneamente non verificabile"
            Case 68 : ErrMsg = "(Segnalazione) Codice Paese Comunitario non consentito"
            Case 70 : ErrMsg = "(Scarto) Causale non valida alla data di riferimento della movimentazione "
            Case 71 : ErrMsg = "(Scarto) Richiesta di cancellazione di dati giornalieri pervenuta oltre la data consentita"
            Case 72 : ErrMsg = "(Scarto) Non risultano dati giornalieri da cancellare per la data richiesta"
            Case 73 : ErrMsg = "(Scarto) Non risulta comunicata alcuna giacenza contabile per il registro"
            Case 74 : ErrMsg = "(Scarto) Non risultano presenti nel file richieste di rettifica anche per cali e/o eccedenze comunicati successivamente"
            Case 75 : ErrMsg = "(Scarto) I dati della giacenza non concidono con quanto dichiarato (solo per ALCOPP, ALCOAR, ALCODC)"
            Case 76 : ErrMsg = "(Scarto) Non e' possibile cancellare la prima giacenza a fine giornata del registro"
            Case 77 : ErrMsg = "(Scarto) Periodo non consentito"
            Case 78 : ErrMsg = "(Segnalazione) I dati della giacenza non concidono con quanto dichiarato (solo per ALCODA)"
            Case 80 : ErrMsg = "(Scarto) Codice prodotto non valido alla data di riferimento della movimentazione "
            Case 81 : ErrMsg = "(Scarto) Codice prodotto non congruente con il Tipo registro/Tipo flusso "
            Case 85 : ErrMsg = "(Scarto) Codice accisa/ditta cessato alla data/periodo di riferimento indicato"
            Case 86 : ErrMsg = "(Scarto) Codice posizione fiscale non consentito per il tipo movimentazione"
            Case 87 : ErrMsg = "(Scarto) Numero documento non presente In base dati"
            Case 88 : ErrMsg = "(Scarto) Codice prodotto non valido per il registro telematico alla data della movimentazione"
            Case 89 : ErrMsg = "(Segnalazione) Codice prodotto non presente nei dati impianto della ditta"
            Case 90 : ErrMsg = "(Scarto) Dato incongruente con il DAA Telematico "
            Case 91 : ErrMsg = "(Scarto) Rappresentazione del campo errata  - errore generale"
            Case 92 : ErrMsg = "(Scarto) Campo obbligatorio assente - errore generale"
            Case 93 : ErrMsg = "(Scarto) Valore del campo errato - errore generale"
            Case 94 : ErrMsg = "(Scarto) Tipo record non previsto - errore generale"
            Case 95 : ErrMsg = "(Scarto) Richiesta di cancellazione di dati giornalieri non consentita per il tipo di operatore"
            Case 96 : ErrMsg = "(Scarto) Non sono presenti dati riferiti al Codice accisa/ditta indicato"
            Case 97 : ErrMsg = "(Segnalazione) Dato incongruente con il DAA Telematico "
            Case 98 : ErrMsg = "(Scarto) Documento non di competenza dell'operatore "
            Case 99 : ErrMsg = "(Segnalazione) Valore del campo non corrispondente alla lettura finale della precedente operazione contabilizzata"
            Case 100 : ErrMsg = "(Segnalazione) Quantità non congruente con le quantità indicate  nelle letture e/o con  il coefficiente di resa"
            Case 101 : ErrMsg = "(Scarto) Nota di ricevimento non presente In base dati"
            Case 102 : ErrMsg = "(Scarto) Data non corrispondente alla data del documento di presa In carico prima dell'appuramento (NUL)"
            Case 114 : ErrMsg = "(Scarto) Registro non più utilizzabile"
            Case 120 : ErrMsg = "(Scarto) Soggetto non censito o revocato In Contrassegni di Stato"
            Case 121 : ErrMsg = "(Scarto) Il soggetto non può comunicare movimentazioni di Contrassegni di Stato nella data di riferimento indicata"
            Case 122 : ErrMsg = "(Scarto) Causale non utilizzabile oltre il limite temporale consentito"
            Case 123 : ErrMsg = "(Scarto) Alla data indicata non è stata comunicata alcuna giacenza iniziale"
            Case 124 : ErrMsg = "(Scarto) Il soggetto non risulta disporre di alcuna giacenza iniziale nella data indicata"
            Case 125 : ErrMsg = "(Scarto) Il soggetto non è autorizzato a  inviare telematicamente i dati relativi ai contrassegni di Stato"
            Case 126 : ErrMsg = "(Scarto) Causale non consentita se i contrassegni non risultano nella giacenza iniziale"
            Case 127 : ErrMsg = "(Scarto) Data non consentita per presenza di comunicazioni di scarico acquisite da Ufficio"
            Case 128 : ErrMsg = "(Scarto) Dato non risultante nella disponibilità del soggetto"
            Case 129 : ErrMsg = "(Scarto) Dato non riscontrato nei Buoni di scarico validati da Ufficio"
            Case 130 : ErrMsg = "(Scarto) Quantità non disponibile"
            Case 131 : ErrMsg = "(Scarto) Superata la quantità riscontrata nei Buoni di scarico validati da Ufficio"
            Case 132 : ErrMsg = "(Scarto) I contrassegni da scaricare non risultano presenti nel Registro"
            Case 133 : ErrMsg = "(Scarto) Causale non consentita In assenza dello scarico corrispondente"
            Case 134 : ErrMsg = "(Scarto) Cancellazione di carico non ammessa In presenza di scarichi relativi allo stesso lotto"
            Case 138 : ErrMsg = "(Scarto) Non è stata indicata la data di inizio validità della sezione/giacenza del registro telematico "
            Case 139 : ErrMsg = "(Scarto) Data non congruente con la data di inizio validità della sezione/giacenza del registro telematico"
            Case 140 : ErrMsg = "(Scarto) Valore non congruente con la giacenza a cui si riferisce la movimentazione"
            Case 141 : ErrMsg = "(Scarto) Codice prodotto non congruente con l'identificativo giacenza indicato"
            Case 142 : ErrMsg = "(Scarto) Codice prodotto non associato all'identificativo giacenza alla data della movimentazione indicata"
            Case 143 : ErrMsg = "(Scarto) Valore non consentito per giornate diverse dalla giornata iniziale"
            Case 144 : ErrMsg = "(Scarto) Non risultano comunicati i quantitativi iniziali della giacenza contabile cui si riferisce il record"
            Case 145 : ErrMsg = "(Scarto) Identificativo giacenza non associato al registro telematico"
            Case 146 : ErrMsg = "(Scarto) Non e' possibile cancellare la giacenza di verifica\inventario"
            Case 147 : ErrMsg = "(Scarto) Rimanenza iniziale già acquisita"
            Case 148 : ErrMsg = "(Scarto) Non è consentito l'invio di movimentazioni non riferite al registro telematico"
            Case 149 : ErrMsg = "(Scarto) Tipo richiesta non consentito In assenza di comunicazioni di inizio verifica/inventario"
            Case 150 : ErrMsg = "(Scarto) Tipo richiesta non consentito In periodi non oggetto di verifica/inventario"
            Case 151 : ErrMsg = "(Scarto) Comunicazione di inizio verifica/inventario già presente"
            Case 152 : ErrMsg = "(Scarto) Tipo richiesta non consentito per record precedenti la comunicazione di verifica/inventario"
            Case 153 : ErrMsg = "(Scarto) La data della giacenza iniziale non può essere antecedente alla data di inizio validità della sezione/giacenza del registro telematico"
            Case 154 : ErrMsg = "(Scarto) Cancellazione non consentita per il tipo di record indicato."
            Case 155 : ErrMsg = "(Scarto) Codice prodotto non presente nei dati impianto della ditta alla data della movimentazione indicata"
            Case 156 : ErrMsg = "(Scarto) Non è consentito l'invio delle giacenze iniziali o giornaliere riferite al registro telematico"
        End Select

        Return ErrMsg

    End Function


#Region "BeforeColUpdate"
    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strErrore As String = ""
        Dim ErrMsg As String

        Try
            ' A SOLNONEXException thrown here, or any exception from the per-column method, is
            ' caught in this same method and handed to GestErr. It does not propagate out of the
            ' ColumnChanging handler.
            If Not CLN__STD.CheckCellaShort(e, strErrore) Then Throw New SOLNONEXException(strErrore)

            ErrMsg = "BeforeColUpdate_" & e.Column.ColumnName.ToLower

            ' GetMethod with no binding flags finds only public methods. Its name match is
            ' case-sensitive, so a handler must be Public and named with the column in lower case,
            ' as BeforeColUpdate_tb_codhhdaa is. Columns without such a method are just checked by
            ' CheckCellaShort.
            Dim mi As System.Reflection.MethodInfo = Me.GetType.GetMethod(ErrMsg)
            If mi IsNot Nothing Then
                Dim parametri(1) As Object
                parametri(0) = sender
                parametri(1) = e
                mi.Invoke(Me, parametri)
            End If
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub


#End Region

#Region "AfterColUpdate"
    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim ErrMsg As String

        Try
            ' strPrevCelValue is a list of upper-case column names, each followed by ";". A listed
            ' column has one entry removed, and this notification is skipped entirely: no change
            ' flag, no GRIAGG event, no EndEdit and no per-column method. For example,
            ' "TB_CODHHDAA;TM_CONTO;" becomes "TM_CONTO;" after a change to tb_codhhdaa.
            If strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";") > -1 Then
                strPrevCelValue = strPrevCelValue.Remove(strPrevCelValue.IndexOf(e.Column.ColumnName.ToUpper & ";"), e.Column.ColumnName.ToUpper.Length + 1)
                Exit Sub
            End If
            bHasChanges = True
            ' The GRIAGG event carries the table and column names joined by "§".
            ThrowRemoteEvent(New SOLNONEXEventArgs("GRIAGG", e.Column.Table.TableName & "§" & e.Column.ColumnName))
            e.Row.EndEdit()
            e.Row.EndEdit()

            ' Same reflection dispatch as BeforeColUpdate, using the "AfterColUpdate_" prefix. The
            ' method runs after the row edit has been ended.
            ErrMsg = "AfterColUpdate_" & e.Column.ColumnName.ToLower

            Dim mi As System.Reflection.MethodInfo = Me.GetType.GetMethod(ErrMsg)
            If mi IsNot Nothing Then
                Dim parametri(1) As Object
                parametri(0) = sender
                parametri(1) = e
                mi.Invoke(Me, parametri)
            End If
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub
#End Region

    'Cambio del DAA
    Public Overridable Sub BeforeColUpdate_tb_codhhdaa(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strKey As String = ""
        Dim strControllo As String = ""
        Dim righeTot() As DataRow
        Dim strFilter As String = ""
        Dim nCont As Integer = 0
        Dim nDestinazione As Integer = 0
        Dim nConto As Integer = 0
        Dim strDestinazione As String = ""

        Try
            If e.ProposedValue.ToString <> "0" Then

                ' A code already in testhhdaa for the current company is rejected. The row being
                ' edited still holds its old value here, so it matches only when the code is
                ' unchanged.
                righeTot = dsShared.Tables("testhhdaa").Select(String.Format("tb_codhhdaa = {0} and codditt={1}", CStrSQL(e.ProposedValue.ToString), CStrSQL(strDittaCorrente), Nothing, DataViewRowState.CurrentRows))
                If righeTot.Length > 0 Then
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    ThrowRemoteEvent(New SOLNONEXEventArgs("", oApp.Tr(Me, 127791222086747150, "Cauzione già liberata per questo DAA")))
                    Exit Sub
                End If

                ' Both values come from the TESTMAG record with this code for the current company.
                ' An account of 0 is taken as no such record and rejected below.
                nDestinazione = NTSCInt(Me.oCldHhlc.GetCampoTabella("TESTMAG", "tm_coddest2", "codditt = " & CStrSQL(strDittaCorrente) & " AND tm_hhdaa=" & CStrSQL(e.ProposedValue.ToString)))

                nConto = NTSCInt(Me.oCldHhlc.GetCampoTabella("TESTMAG", "tm_conto", "codditt = " & CStrSQL(strDittaCorrente) & " AND tm_hhdaa=" & CStrSQL(e.ProposedValue.ToString)))

                If nConto = 0 Then
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    ThrowRemoteEvent(New SOLNONEXEventArgs("", oApp.Tr(Me, 127791222086747150, "Numero DAA inesistente")))
                    Exit Sub
                End If


                ' With a destination code, the name comes from DESTDIV for that account and
                ' destination. Otherwise it is the account's an_descr1 in ANAGRA.
                If nDestinazione <> 0 Then
                    strDestinazione = NTSCStr(Me.oCldHhlc.GetCampoTabella("DESTDIV", "dd_nomdest", "codditt = " & CStrSQL(strDittaCorrente) & " AND dd_conto=" & nConto & " and dd_coddest=" & nDestinazione))
                Else
                    strDestinazione = NTSCStr(Me.oCldHhlc.GetCampoTabella("ANAGRA", "an_descr1", "codditt = " & CStrSQL(strDittaCorrente) & " AND an_conto=" & nConto))
                End If


                ' Writing tb_destinazione is itself a column change, so it passes through
                ' BeforeColUpdate and AfterColUpdate while this change is still pending.
                e.Row("tb_destinazione") = strDestinazione

            End If

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub


    Public Overridable Function LeggeEAD(ByVal strTipo As String, ByVal nAnno As Integer, ByVal strAlfpar As String, ByVal lNumpar As Integer, ByRef dsIE As DataSet) As Boolean

        Dim bRet As Boolean = False

        Try
            ' Uses strDittaCorrente, so GetData must have run. An exception goes to GestErr and
            ' the method returns False.
            bRet = Me.oCldHhlc.LeggeEAD(strDittaCorrente, strTipo, nAnno, strAlfpar, lNumpar, dsIE)

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try

        Return bRet
    End Function


    Public Overridable Function LeggiDatiSede(ByRef dttTabe As DataTable) As Boolean

        Dim bRet As Boolean = False

        Try
            ' Same pattern: the company comes from GetData, and an exception gives False after
            ' GestErr.
            bRet = Me.oCldHhlc.LeggiDatiSede(strDittaCorrente, dttTabe)

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try

        Return bRet
    End Function
End Class
