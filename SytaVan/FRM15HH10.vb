' Sends a cancellation message for an excise document through the cIE810 component, in either a
' test or a real environment. Init stores the menu, application, call parameters and company. The
' Load handler then fills the combo boxes and sets up the controls. It defaults the processing
' date to today and pre-fills the reference ARC from the document that oCleHhlc.LeggeEAD reads
' into dsIE. Both send buttons go through InvioFlusso, which runs VerificaDatiFlusso first, builds
' and sends the cancellation, and hands the returned message to oCleHhlc.ElaboraEsito.
Imports System.IO
Imports AcciseAuto

Partial Public Class FRM15HH10
    Inherits FRM__CHIL

    ''' <summary>
    ''' Supplies the company code, the document read, the outcome recording and the log file
    ''' details; Load uses it without a null check, so it must be assigned before the form is shown.
    ''' </summary>
    Public oCleHhlc As CLE15HHLC
    ''' <summary>
    ''' Load reads strTipo, nAnno, strAlfpar and lNumpar from these parameters to identify the
    ''' document whose ARC is pre-filled.
    ''' </summary>
    Public oCallParams As CLE__CLDP

    ''' <summary>
    ''' Filled by LeggeEAD during Load; only row 0 of the first table is read, and only when that
    ''' table has exactly one row.
    ''' </summary>
    Public dsIE As DataSet

    ''' <summary>
    ''' Always returns True; it must run before the form loads, because oMenu and oApp set here are
    ''' used by InitControls and by every later step.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        'Azzero catena e ditta iniziale....
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param

        ' An empty or omitted Ditta falls back to the application's current company.
        If Ditta = "" Then
            DittaCorrente = oApp.Ditta
        Else
            DittaCorrente = Ditta
        End If

        GctlTipoDoc = ""

        InitializeComponent()

        ' Taken after InitializeComponent, so the form cannot be shrunk below its designed size.
        MinimumSize = Size

        Return True

    End Function

    ''' <summary>
    ''' Gives each control its menu, translated caption and, for text fields, a maximum length (22
    ''' for the ARC, 350 for the information). Layout events are switched off first and switched
    ''' back on after the Try block, so they are restored even when setup fails.
    ''' </summary>
    Public Overridable Sub InitControls()
        'Cancello tutti gli eventi che definiscono i layout del form x ogni singolo Control
        Me.InitControlsBeginEndInit(Me, False)

        Try
            'Dichiaro accessibilita generale controlli

            ' *****logica*****

            'IE
            '***************
            'Pannello per la composizione del flusso XML
            flpIE.SOLNONEXSetParam(oMenu, oApp.Tr(Me, 128738065632063099, "Layout"))

            'DataElaborazione
            edDataElaborazione.SOLNONEXSetParam(oMenu, oApp.Tr(Me, 128738065632063000, "Data elaborazione"), True)

            'edArcRiferimento
            edArcRiferimento.SOLNONEXSetParam(oMenu, oApp.Tr(Me, 128738065632063001, "ARC di riferimento"), 22, True)

            'cbMotivoAnnullamento
            cbMotivoAnnullamento.SOLNONEXSetParam(oApp.Tr(Me, 128738065632063108, "Motivo annullamento"))

            'edAnnullamentoInformazioni
            edAnnullamentoInformazioni.SOLNONEXSetParam(oMenu, oApp.Tr(Me, 128738065632063020, "Informazioni aggiuntive"), 350, True)

            'cbLinguaInformazioni
            cbLinguaInformazioni.SOLNONEXSetParam(oApp.Tr(Me, 128738065632063021, "Lingua informazioni"))

            '*****end Of Logica*****

            '*****grafica****

            SOLNONEXScriptExec("InitControls", Me, Nothing)

            '*****End of grafica****

        Catch Err As Exception

            ' The error is reported here, and execution continues to the call that re-enables the
            ' layout events.
            GestErr(Err, Me, "")

        End Try

        'Ripristino gli eventi x l init dei layout Control
        Me.InitControlsBeginEndInit(Me, True)

    End Sub
    ''' <summary>
    ''' Builds two in-memory tables with cod and val columns and binds them to the combos. Each
    ''' table starts with a row whose code is empty, so "Selezionare un elemento" stands for no
    ''' choice.
    ''' </summary>
    Public Overridable Sub CaricaCombo()
        Try
            Dim dt As New DataTable
            dt.Columns.Add("cod", GetType(System.String))
            dt.Columns.Add("val", GetType(System.String))
            dt.Rows.Add(New Object() {"", "Selezionare un elemento"})
            dt.Rows.Add(New Object() {"bg", "Bulgaro"})
            dt.Rows.Add(New Object() {"bt", "Bulgaro(carattere latino)"})
            dt.Rows.Add(New Object() {"cs", "Ceco"})
            dt.Rows.Add(New Object() {"da", "Danese"})
            dt.Rows.Add(New Object() {"nl", "Olandese"})
            dt.Rows.Add(New Object() {"en", "Inglese"})
            dt.Rows.Add(New Object() {"et", "Estone"})
            dt.Rows.Add(New Object() {"fi", "Finlandese"})
            dt.Rows.Add(New Object() {"fr", "Francese"})
            dt.Rows.Add(New Object() {"ga", "Gaelico"})
            dt.Rows.Add(New Object() {"gr", "Greco(carattere latino)"})
            dt.Rows.Add(New Object() {"de", "Tedesco"})
            dt.Rows.Add(New Object() {"el", "Greco"})
            dt.Rows.Add(New Object() {"hr", "Croato"})
            dt.Rows.Add(New Object() {"hu", "Ungherese"})
            dt.Rows.Add(New Object() {"it", "Italiano"})
            dt.Rows.Add(New Object() {"lv", "Lettone"})
            dt.Rows.Add(New Object() {"lt", "Lituano"})
            dt.Rows.Add(New Object() {"mt", "Maltese"})
            dt.Rows.Add(New Object() {"pl", "Polacco"})
            dt.Rows.Add(New Object() {"pt", "Portoghese"})
            dt.Rows.Add(New Object() {"ro", "Rumeno"})
            dt.Rows.Add(New Object() {"sk", "Slovacco"})
            dt.Rows.Add(New Object() {"sl", "Sloveno"})
            dt.Rows.Add(New Object() {"es", "Spagnolo"})
            dt.Rows.Add(New Object() {"sv", "Svedese"})

            ' Once bound, SelectedValue returns the cod column, such as "it", which InvioFlusso
            ' passes on as the language.
            cbLinguaInformazioni.DataSource = dt
            cbLinguaInformazioni.ValueMember = "cod"
            cbLinguaInformazioni.DisplayMember = "val"

            Dim dtMotivoAnnullamento As New DataTable
            dtMotivoAnnullamento.Columns.Add("cod", GetType(System.String))
            dtMotivoAnnullamento.Columns.Add("val", GetType(System.String))
            dtMotivoAnnullamento.Rows.Add(New Object() {"", "Selezionare un elemento"})
            ' Code "0" is the only reason for which VerificaDatiFlusso also requires the
            ' additional information text.
            dtMotivoAnnullamento.Rows.Add(New Object() {"0", "Altro"})
            dtMotivoAnnullamento.Rows.Add(New Object() {"1", "Errore di trascrizione"})
            dtMotivoAnnullamento.Rows.Add(New Object() {"2", "Transazione commerciale interrotta"})
            dtMotivoAnnullamento.Rows.Add(New Object() {"3", "Messaggio DAA elettronico duplicato"})
            dtMotivoAnnullamento.Rows.Add(New Object() {"4", "La movimentazione non è iniziata alla data di spedizione"})

            cbMotivoAnnullamento.DataSource = dtMotivoAnnullamento
            cbMotivoAnnullamento.ValueMember = "cod"
            cbMotivoAnnullamento.DisplayMember = "val"
        Catch Err As Exception

            GestErr(Err, Me, "")

        End Try
    End Sub

    ''' <summary>
    ''' CaricaCombo must run before the SelectedValue assignments below, because the empty code can
    ''' only be selected once the tables are bound.
    ''' </summary>
    Public Overridable Sub FRM15HH10_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            CaricaCombo()
            InitControls()

            ' Written in the current culture's short format; InvioFlusso converts it back with
            ' NTSCDate.
            edDataElaborazione.Text = Date.Now.ToShortDateString
            cbMotivoAnnullamento.SelectedValue = ""
            cbLinguaInformazioni.SelectedValue = ""

            ' With zero or several rows, the ARC field is left empty for the user to fill in.
            If oCleHhlc.LeggeEAD(oCallParams.strTipo, oCallParams.nAnno, oCallParams.strAlfpar, oCallParams.lNumpar, dsIE) Then
                If dsIE.Tables(0).Rows.Count = 1 Then
                    edArcRiferimento.Text = NTSCStr(dsIE.Tables(0).Rows(0).Item("tm_hhnumeroarc"))
                End If
            End If


            ' These run after all fields have their initial values.
            GctlSetRoules()

            GctlApplicaDefaultValue(False)
        Catch Err As Exception
            GestErr(Err, Me, "")
        End Try
    End Sub
    Private Sub cmdInvioProva_Click(sender As Object, e As EventArgs) Handles cmdInvioProva.Click
        Try
            ' False selects the test environment.
            InvioFlusso(False)

        Catch Err As Exception
            GestErr(Err, Me, "")
        End Try
    End Sub
    Private Sub cmdInvioReale_Click(sender As Object, e As EventArgs) Handles cmdInvioReale.Click
        Try
            ' True selects the real environment.
            InvioFlusso(True)

        Catch Err As Exception
            GestErr(Err, Me, "")
        End Try
    End Sub
    Public Overridable Sub InvioFlusso(InvioReale As Boolean)
        Try
            If VerificaDatiFlusso() Then
                ' The environment passed to cIE810 is the only thing that tells a test send
                ' ("PROVA") from a real one ("REALE").
                Dim strAmbiente As String = IIf(InvioReale, "REALE", "PROVA").ToString()
                ' Receives the environment plus the connections of oApp.DbAp and oApp.Db.
                Dim aIE As New cIE810(strAmbiente, oApp.DbAp.Connect, oApp.Db.Connect)

                aIE.CodiceDitta = oCleHhlc.strDittaCorrente

                ' Each form value is copied into the cancellation. For example, choosing
                ' "Transazione commerciale interrotta" sends reason code "2".
                aIE.Annullamento.ARCRiferimento = NTSCStr(edArcRiferimento.Text)
                aIE.Annullamento.DataTrasmissione = NTSCDate(edDataElaborazione.Text)
                aIE.Annullamento.MotivoAnnullamento = NTSCStr(cbMotivoAnnullamento.SelectedValue)
                aIE.Annullamento.AnnullamentoInformazioni = NTSCStr(edAnnullamentoInformazioni.Text)
                aIE.Annullamento.LinguaAnnullamentoInformazioni = NTSCStr(cbLinguaInformazioni.SelectedValue)

                ' Builds and sends the file; the return message it leaves in MessaggioRitorno is
                ' then recorded through ElaboraEsito.
                aIE.PreparaInviaFile()

                'Scrive nei dati generali delle accise lo stato.
                oCleHhlc.ElaboraEsito(aIE.MessaggioRitorno)


                ' When oCleHhlc reports a logged error, its log file is opened in Notepad for the
                ' user.
                If oCleHhlc.LogError Then
                    SOLNONEXProcessStart("notepad", oCleHhlc.LogFileName)
                End If

            End If

        Catch Err As Exception
            GestErr(Err, Me, "")
        Finally
            ' Resets the cursor both after a send and when validation stops the send.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#Region "Funzioni di utilita'."
    ''' <summary>
    ''' Every check runs even after an earlier one fails, so the user can see several messages in
    ''' one pass; the result is False if any check fails. For example, reason "0" with empty
    ''' information gives one message and False.
    ''' </summary>
    Public Overridable Function VerificaDatiFlusso() As Boolean
        VerificaDatiFlusso = True
        Dim ds As New DataSet

        If VerificaDatiFlusso Then
            Try
                ' Both a failed read and a TABHHDIBE result with zero or several rows where
                ' tb_coddibe = 1 block the send.
                If Not oCleHhlc.oCldHhlc.LeggiTabellaSemplice(oCleHhlc.strDittaCorrente, "TABHHDIBE", ds, False, "tb_coddibe = 1", "tb_coddibe") OrElse ds.Tables("TABHHDIBE").Rows.Count <> 1 Then
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475699, "Parametri accise non presenti in tabella dati generali. Non è possibile generare il documento EAD."))
                    VerificaDatiFlusso = False
                End If

                If NTSCStr(cbMotivoAnnullamento.SelectedValue).Trim = "" Then
                    VerificaDatiFlusso = False
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475706, "Non è stato indicato il motivo dell'annullamento. Non è possibile generare il file."))
                End If
                ' The reason "Altro" (code "0") needs non-blank additional information; leading or
                ' trailing spaces alone count as blank.
                If NTSCStr(cbMotivoAnnullamento.SelectedValue).Trim = "0" AndAlso NTSCStr(edAnnullamentoInformazioni.Text).Trim = "" Then
                    VerificaDatiFlusso = False
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475706, "Se il motivo dell'anullamento è 'Altro' bisogna inserire le informazioni aggiuntive. Non è possibile generare il file."))
                End If

                ' The folder in oApp.CmbDir must exist and must contain AcciseAuto.DLL.
                Dim percorsoAcciseAutoDLL As String = oApp.CmbDir
                If Not Directory.Exists(percorsoAcciseAutoDLL) Then
                    VerificaDatiFlusso = False
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475724, "Non è stata specificata la posizione del programma AcciseAuto.DLL. Non è possibile generare il file."))
                Else
                    Dim posAcciseAutoDLL As String = Path.Combine(percorsoAcciseAutoDLL, "AcciseAuto.DLL")
                    If Not File.Exists(posAcciseAutoDLL) Then
                        VerificaDatiFlusso = False
                        oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475725, "Programma AcciseAuto.DLL non trovato. Non è possibile generare il file."))
                    End If
                End If
            Catch Err As Exception
                ' Any exception during validation also blocks the send.
                VerificaDatiFlusso = False
                GestErr(Err, Me, "")
            End Try
        End If
    End Function
#End Region

End Class
