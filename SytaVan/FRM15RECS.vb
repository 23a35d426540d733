' Builds a form that collects a warehouse, a register, a date range, a code range and print
' options, passes them to a CLE15RECS entity, and then runs one or two reports over the TTHHSTMP
' and TTHHSTMR work tables. Init must run first: it creates and initialises the entity, and every
' later handler works through oCleRecs. On load the form takes a table instance id that the entity
' keeps in lIITTrecs; the reports filter on it, and both work tables are cleared under it before
' each run and when the form closes. The three print-type options (trial, definitive, annual
' stock) rewrite the dependent dates, checkboxes and code ranges through their CheckedChanged
' handlers. A separate restore command lists restore points from the entity and restores the one
' the user picks.
Imports SytaVan.CLN__STD

Partial Public Class FRM15RECS : Inherits FRM__CHIL
    ''' <summary>
    ''' Fixed at declaration and never assigned in this class; the six Moduli values are exposed
    ''' only through the read-only properties below.
    ''' </summary>
    Private Moduli_P As Integer = 548
    Private ModuliExt_P As Integer = 4096
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0
    Public ReadOnly Property Moduli() As Int32
        Get
            Return Moduli_P
        End Get
    End Property

    Public ReadOnly Property ModuliExt() As Int32
        Get
            Return ModuliExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliSup() As Int32
        Get
            Return ModuliSup_P
        End Get
    End Property

    Public ReadOnly Property ModuliSupExt() As Int32
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtn() As Int32
        Get
            Return ModuliPtn_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtnExt() As Int32
        Get
            Return ModuliPtnExt_P
        End Get
    End Property
    ''' <summary>
    ''' Created in Init; the two Validated handlers return early while it is still Nothing.
    ''' </summary>
    Public oCleRecs As CLE15RECS
    Public oCallParams As CLE__CLDP
    Public dttDati As New DataTable

    ''' <summary>
    ''' Returns False when the entity cannot be created or its own Init fails; on success oCleRecs
    ''' is set and its RemoteEvent is routed to GestisciEventiEntity. A non-empty Ditta overrides
    ''' the application's current company.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param

        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        GctlTipoDoc = "" 'settare il tipo documento (X_DOCT) da passare agli eventuali documenti allegati

        InitializeComponent()
        ' Uses the designer size as the floor, so the form can be enlarged but not shrunk below
        ' its layout.
        Me.MinimumSize = Me.Size
        Dim errore As String = ""

        Dim Ent As Object = Nothing
        ' Loads the entity by the names BN15RECS and BE15RECS; on failure errore carries the
        ' reason shown to the user.
        If Not NTSIstanziaDll(
            oApp.ServerDir, oApp.NetDir,
            "BN15RECS", "BE15RECS",
            Ent, errore, False, "", "") Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128141255865028671, "ERRORE in fase di creazione Entity:" + vbCrLf + "|" + errore + "|"))
            Return False
        Else
            oCleRecs = CType(Ent, CLE15RECS)
        End If

        ' Wired before the entity's Init, so events raised during that call already reach the
        ' form.
        AddHandler oCleRecs.RemoteEvent, AddressOf GestisciEventiEntity

        '-- Inizializzo l'Entity in modo che possa leggere la Ditta, l'anno
        '-- contabile e le configurazioni che la riguardano
        If Not oCleRecs.Init(oApp, oScript, oMenu.oCleComm, "", False, "", "") Then Return False
        Return True
    End Function

    Public Overridable Sub InitControls()
        ' Paired with the True call at the end of the method, which still runs when setup fails
        ' because the Try hands errors to GestErr instead of leaving the method.
        InitControlsBeginEndInit(Me, False)
        Try
            ' Icons are optional: a missing or unreadable image file is ignored so the rest of the
            ' setup still runs.
            Try
                'Carico le immagini delle barre dell' NtsControlbox
                tlbStrumenti.Glyph = Image.FromFile(oApp.ChildImageDir + "\options.png")
                tlbStampa.Glyph = Image.FromFile(oApp.ChildImageDir + "\print.png")
                tlbStampaVideo.Glyph = Image.FromFile(oApp.ChildImageDir + "\prnscreen.png")
                tlbGuida.Glyph = Image.FromFile(oApp.ChildImageDir + "\help.png")
                tlbEsci.Glyph = Image.FromFile(oApp.ChildImageDir + "\exit.png")

            Catch ex As Exception
            End Try
            Me.tlbMain.NTSSetToolTip()

            ' Stampa reads only the Checked state of these options and maps each to its own letter
            ' code.
            optNoteRegistroC.NTSSetParam(oMenu, oApp.Tr(Me, 128230023093543478, "Solo causale"), "S")
            optNoteRegistroN.NTSSetParam(oMenu, oApp.Tr(Me, 128230023093700479, "Nessuna nota"), "S")
            optNoteRegistroR.NTSSetParam(oMenu, oApp.Tr(Me, 128230023093856480, "Causale e ragione sociale"), "S")

            edNmultreg.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094012481, "Numero ultima riga stampata"), "#,##0")
            edDtultreg.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094168482, "Data ultima stampa definitiva"), True)
            edDatregfin.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094324483, "Data fine elaborazione"), True)
            edDatregini.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094480484, "Data inizio elaborazione"), True)
            optOrdinamentoA.NTSSetParam(oMenu, oApp.Tr(Me, 128230023093547478, "Ordinamento alfabetico"), "S")
            optOrdinamentoN.NTSSetParam(oMenu, oApp.Tr(Me, 128230023093707479, "Ordinamento numerico"), "S")

            optTipoStampaD.NTSSetParam(oMenu, oApp.Tr(Me, 128230023093857480, "Stampa definitiva"), "S")
            optTipoStampaG.NTSSetParam(oMenu, oApp.Tr(Me, 128230023093857481, "Stampa giacenza annuale"), "S")
            optTipoStampaP.NTSSetParam(oMenu, oApp.Tr(Me, 128230023093857482, "Stampa in prova"), "S")

            ckConsideraSaldiGiacenza.NTSSetParam(oMenu, oApp.Tr(Me, 128230023095108591, "Considera saldi precedenti"), "S", "N")
            ckStampaMovimentiPeriodo.NTSSetParam(oMenu, oApp.Tr(Me, 128230023095108592, "Stampa movimenti periodo"), "S", "N")
            ckStampaRiepilogoFinale.NTSSetParam(oMenu, oApp.Tr(Me, 128230023095108593, "Stampa riepilogo finale"), "S", "N")
            ckStampaTuttiSaldi.NTSSetParam(oMenu, oApp.Tr(Me, 128230023095108594, "Stampa tutti i saldi"), "S", "N")
            ckStampaVitigniObsoleti.NTSSetParam(oMenu, oApp.Tr(Me, 128230023095108595, "Stampa vitigni obsoleti"), "S", "N")

            ' Numeric codes are limited to 0..9999; 0 means not chosen, which Stampa and
            ' RipristinaMovimenti reject for warehouse and register, and 9999 is the top of a full
            ' numeric range.
            edCodmaga.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094636744, "Codice magazzino"), "0", 4, 0, 9999)
            edCodrmaf.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094946745, "Codice registro"), "0", 4, 0, 9999)
            edDaCodNum.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094946746, "Da codice"), "0", 4, 0, 9999)
            edACodNum.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094946747, "A codice"), "0", 4, 0, 9999)
            ' Alphabetic bounds hold up to 20 characters, which matches the twenty z characters
            ' used elsewhere in the form as the top of a full range.
            edDaCodAlf.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094946748, "Da codice"), 20, True)
            edACodAlf.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094946749, "A codice"), 20, True)

            edCodmaga.NTSSetParamZoom("ZOOMTABMAGA")
            edCodrmaf.NTSSetParamZoom("ZOOMTABHHRM")

            NTSScriptExec("InitControls", Me, Nothing)
        Catch ex As Exception : GestErr(ex, Me, "") : End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

    Public Overridable Sub FRM15RECS_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try 'Gestisco le route di selezione dei dati
            '-- Inizializzazione controlli

            InitControls()
            ' This instance id keys the rows of both TTHHSTMP and TTHHSTMR for this form: Stampa
            ' clears and filters on it, and FormClosing releases it for both tables.
            oCleRecs.lIITTrecs = oMenu.GetTblInstId("TTHHSTMP", False)

            ' Dates are cleared first; checking the trial option below runs its handler when the
            ' state changes, which fills the start date with today's date and sets the dependent
            ' controls.
            edDatregini.Text = ""
            edDatregfin.Text = ""
            optTipoStampaP.Checked = True
            ' Each assignment that changes a check state runs that control's CheckedChanged
            ' handler, so these defaults also decide which range fields and checkboxes are
            ' enabled.
            optOrdinamentoA.Checked = True
            optOrdinamentoN.Checked = True
            optNoteRegistroR.Checked = True
            ckStampaMovimentiPeriodo.Checked = True
            ckStampaRiepilogoFinale.Checked = False
            ckStampaTuttiSaldi.Checked = False
            ckStampaVitigniObsoleti.Checked = False
            ckConsideraSaldiGiacenza.Checked = False


            GctlSetRoules()

        Catch ex As Exception : GestErr(ex, Me, "") : End Try
    End Sub
    Public Overridable Sub FRMCGSTRI_ActivatedFirst(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.ActivatedFirst
        Try
        Catch ex As Exception : GestErr(ex, Me, "") : End Try
    End Sub
    ''' <summary>
    ''' Releases the same instance id for both work tables that Stampa clears and filters on.
    ''' </summary>
    Public Overridable Sub FRMCGSTRI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim Risp As Int32 = 0
        Try
            oMenu.ResetTblInstId("TTHHSTMP", False, oCleRecs.lIITTrecs)
            oMenu.ResetTblInstId("TTHHSTMR", False, oCleRecs.lIITTrecs)
        Catch ex As Exception : GestErr(ex, Me, "") : End Try
    End Sub


#Region "EventHandler"


#Region "Routines comuni a tutti"

    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            ' Destination 1 is passed for a printed run and 0 for the preview; Stampa asks an
            ' extra question before a definitive print sent to the preview.
            Stampa(1)
        Catch ex As Exception : GestErr(ex, Me, "") : End Try
    End Sub
    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            Stampa(0)
        Catch ex As Exception : GestErr(ex, Me, "") : End Try
    End Sub
    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Sends an F1 keystroke so help is requested as if the user had pressed the key.
        SendKeys.Send("{F1}")
    End Sub
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Me.Close()
    End Sub

    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        oMenu.ReportImposta(Me)
    End Sub
    Public Overridable Sub tlbRipristinaMovimenti_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristinaMovimenti.ItemClick
        Try
            RipristinaMovimenti()
        Catch ex As Exception : GestErr(ex, Me, "") : End Try
    End Sub

#End Region

    ''' <summary>
    ''' Only the range pair that matches the chosen ordering is editable; the other pair keeps its
    ''' value, and Stampa still passes both pairs to the entity.
    ''' </summary>
    Public Overridable Sub optOrdinamentoA_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOrdinamentoA.CheckedChanged
        edACodAlf.Enabled = optOrdinamentoA.Checked
        edDaCodAlf.Enabled = optOrdinamentoA.Checked
    End Sub
    Public Overridable Sub optOrdinamentoN_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles optOrdinamentoN.CheckedChanged
        edACodNum.Enabled = optOrdinamentoN.Checked
        edDaCodNum.Enabled = optOrdinamentoN.Checked
    End Sub

    ''' <summary>
    ''' Trial print: the start date defaults to today and stays editable, balances from stock are
    ''' switched off, and SIAN sending is turned off. Unchecking does nothing here.
    ''' </summary>
    Private Sub optTipoStampaP_CheckedChanged(sender As Object, e As EventArgs) Handles optTipoStampaP.CheckedChanged
        If optTipoStampaP.Checked Then
            edDatregini.Text = Today.ToShortDateString
            edDatregini.Enabled = True
            ckStampaRiepilogoFinale.Enabled = True
            ckConsideraSaldiGiacenza.Checked = False
            ckConsideraSaldiGiacenza.Enabled = False
            ckStampaTuttiSaldi.Enabled = True
            ckInviaFileSIAN.Enabled = False
            ckInviaFileSIAN.Checked = False
            fmOrdinamento.Enabled = True
        End If
    End Sub
    Private Sub optTipoStampaD_CheckedChanged(sender As Object, e As EventArgs) Handles optTipoStampaD.CheckedChanged
        ' The start date is tied to the last definitive print only when both a warehouse and a
        ' register are chosen. Otherwise the current start date stays as it is. Only the newly
        ' checked state acts here.
        If Not optTipoStampaD.Checked Then Exit Sub
        If edCodrmaf.Text <> "0" AndAlso edCodmaga.Text <> "0" Then
            edDatregini.Text = edDtultreg.Text
            edDatregini.Enabled = False
        End If
        ' A definitive print always includes the final summary, and the code ranges are reset to
        ' their full span (0 to 9999, empty to twenty z characters), so the whole register is
        ' covered.
        ckStampaRiepilogoFinale.Checked = True
        ckStampaRiepilogoFinale.Enabled = False
        ckConsideraSaldiGiacenza.Checked = False
        ckConsideraSaldiGiacenza.Enabled = False
        ckStampaTuttiSaldi.Enabled = True
        ckInviaFileSIAN.Enabled = True
        edDaCodNum.Text = "0"
        edACodNum.Text = "9999"
        edDaCodAlf.Text = ""
        edACodAlf.Text = "zzzzzzzzzzzzzzzzzzzz"
        fmOrdinamento.Enabled = False
    End Sub
    Private Sub optTipoStampaG_CheckedChanged(sender As Object, e As EventArgs) Handles optTipoStampaG.CheckedChanged
        If Not optTipoStampaG.Checked Then Exit Sub
        ' Annual stock print: the start date is built from the string 01/08/ followed by the
        ' previous year and stays editable, and the option to consider earlier balances becomes
        ' available.
        edDatregini.Text = NTSCDate("01/08/" & (Today.Year - 1).ToString).ToShortDateString
        edDatregini.Enabled = True
        ckStampaRiepilogoFinale.Enabled = True
        ' Forcing this on also runs ckStampaTuttiSaldi_CheckedChanged, which checks the final
        ' summary when the state changes; the box is then locked.
        ckStampaTuttiSaldi.Checked = True
        ckStampaTuttiSaldi.Enabled = False
        ckConsideraSaldiGiacenza.Enabled = True
        ckInviaFileSIAN.Enabled = False
        ckInviaFileSIAN.Checked = False
        edDaCodNum.Text = "0"
        edACodNum.Text = "9999"
        edDaCodAlf.Text = ""
        edACodAlf.Text = "zzzzzzzzzzzzzzzzzzzz"
        fmOrdinamento.Enabled = False
    End Sub

    ''' <summary>
    ''' One-way link: checking all balances also checks the final summary, while unchecking it
    ''' leaves the summary as it is.
    ''' </summary>
    Private Sub ckStampaTuttiSaldi_CheckedChanged(sender As Object, e As EventArgs) Handles ckStampaTuttiSaldi.CheckedChanged
        If ckStampaTuttiSaldi.Checked Then
            ckStampaRiepilogoFinale.Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Validates the warehouse code, then reloads the last definitive print date and last printed
    ''' row number for the current warehouse and register pair.
    ''' </summary>
    Public Overridable Sub edCodmaga_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edCodmaga.Validated
        Dim DesMaga As String = ""
        Dim datreg As Date = NTSCDate("01/01/1900")
        Dim numreg As Int32 = 0
        Try
            ' The entity exists only after Init; until then validation is skipped.
            If oCleRecs Is Nothing Then Exit Sub
            If Not oCleRecs.edCodmaga_Validated(NTSCInt(edCodmaga.Text), DesMaga) Then
                ' An invalid code reverts to the value held before the edit, and the description
                ' label keeps its old text.
                edCodmaga.Text = NTSCStr(edCodmaga.OldEditValue)
            Else
                lbXx_codmaga.Text = DesMaga
            End If

            ' Reads the register data for the pair; when the pair is rejected, both codes go back
            ' to 0, which Stampa treats as not chosen.
            If Not oCleRecs.VisDatiRmaf(NTSCShort(edCodmaga.Text), NTSCShort(edCodrmaf.Text), datreg, numreg) Then
                edCodmaga.Text = "0"
                edCodrmaf.Text = "0"
            End If

            ' Shown whether or not the read succeeded; datreg starts at the 1900 default and
            ' numreg at 0, so those appear unless VisDatiRmaf returns other values through them.
            edDtultreg.Text = datreg.ToShortDateString
            edNmultreg.Text = numreg.ToString
        Catch ex As Exception : GestErr(ex, Me, "") : End Try
    End Sub

    ''' <summary>
    ''' Same steps as edCodmaga_Validated, with the register code checked against the chosen
    ''' warehouse; RipristinaMovimenti also calls it to refresh the shown last date and row number.
    ''' </summary>
    Private Sub edCodrmaf_Validated(sender As Object, e As EventArgs) Handles edCodrmaf.Validated
        Dim DesRmaf As String = ""
        Dim datreg As Date = NTSCDate("01/01/1900")
        Dim numreg As Int32 = 0
        Try
            If oCleRecs Is Nothing Then Exit Sub
            If Not oCleRecs.edCodrmaf_Validated(NTSCShort(edCodrmaf.Text), NTSCShort(edCodmaga.Text), DesRmaf) Then
                edCodrmaf.Text = NTSCStr(edCodrmaf.OldEditValue)
            Else
                lbXx_codrmaf.Text = DesRmaf
            End If

            If Not oCleRecs.VisDatiRmaf(NTSCShort(edCodmaga.Text), NTSCShort(edCodrmaf.Text), datreg, numreg) Then
                edCodmaga.Text = "0"
                edCodrmaf.Text = "0"
            End If

            edDtultreg.Text = datreg.ToShortDateString
            edNmultreg.Text = numreg.ToString
        Catch ex As Exception : GestErr(ex, Me, "") : End Try
    End Sub
#End Region

    ''' <summary>
    ''' Runs the whole print: reads and normalises the form, checks required data, confirms
    ''' definitive prints, clears the work tables, has the entity fill them, then runs the
    ''' period-movement report and the summary or balances report as the checkboxes ask. nDestin
    ''' goes unchanged to ReportPEInit, and 0 is the preview.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)

        Dim CodMaga As Int16 = 0, CodRmaf As Int16 = 0, DaCodNum As Int16 = 0, ACodNum As Int16 = 0
        Dim DaCodAlf As String = "", ACodAlf As String = ""
        Dim Ordinamento As String = "N", TipoStampa As String = "P", NoteRegistro As String = "R"
        Dim inMovimentoPeriodo As Boolean = False, inRiepilogoFinale As Boolean = False, inTuttiSaldi As Boolean = False, inVitigniObsoleti As Boolean = False
        Dim ConsideraSaldiGiacenza As Boolean = False, Ritorno As Int32 = 0
        Dim sMsg As String = "", NumAnniVisualizzare As Integer = 0
        Dim tblTestImma As New DataTable
        Dim tblRigaImma As New DataTable
        Dim DaDataP As String = ""
        Dim ADataP As String = ""
        Dim Formula As String = ""
        Dim Formula1 As String = ""
        Dim NomeReportP As String = ""
        Dim NomeReportR As String = ""

        Try
            ' Commits the control still being edited, so its Validated handler runs before the
            ' values are read.
            ValidaLastControl()
            Dim DaDatregC As Date = NTSCDate(edDatregini.Text)
            Dim ADatregC As Date = NTSCDate(edDatregfin.Text)

            CodMaga = NTSCShort(edCodmaga.Text)
            CodRmaf = NTSCShort(edCodrmaf.Text)
            DaCodNum = NTSCShort(edDaCodNum.Text)
            ACodNum = NTSCShort(edACodNum.Text)
            DaCodAlf = NTSCStr(edDaCodAlf.Text)
            ACodAlf = NTSCStr(edACodAlf.Text)
            ' Later checks win, and a group with nothing checked keeps its default letter: P for
            ' print type, R for notes, N for ordering.
            If optTipoStampaD.Checked Then TipoStampa = "D"
            If optTipoStampaG.Checked Then TipoStampa = "G"
            If optTipoStampaP.Checked Then TipoStampa = "P"
            If optNoteRegistroC.Checked Then NoteRegistro = "C"
            If optNoteRegistroN.Checked Then NoteRegistro = "N"
            If optNoteRegistroR.Checked Then NoteRegistro = "R"
            If optOrdinamentoA.Checked Then Ordinamento = "A"
            If optOrdinamentoN.Checked Then Ordinamento = "N"

            ' Normalises the numeric range: an upper bound of 0 means no limit and becomes 9999,
            ' and an upper bound below the lower one is raised to it. For example, 50 to 0 gives
            ' 50..9999, and 50 to 20 gives 50..50.
            If ACodNum = 0 Then ACodNum = 9999
            If ACodNum < DaCodNum Then ACodNum = DaCodNum
            ' Same rule for the alphabetic range: an empty upper bound becomes twenty z
            ' characters, and one that sorts before the lower bound is set equal to it, so M to C
            ' gives M..M.
            If ACodAlf = "" Then ACodAlf = "zzzzzzzzzzzzzzzzzzzz"
            If ACodAlf < DaCodAlf Then ACodAlf = DaCodAlf

            ConsideraSaldiGiacenza = ckConsideraSaldiGiacenza.Checked
            inMovimentoPeriodo = ckStampaMovimentiPeriodo.Checked
            inRiepilogoFinale = ckStampaRiepilogoFinale.Checked
            inTuttiSaldi = ckStampaTuttiSaldi.Checked
            inVitigniObsoleti = ckStampaVitigniObsoleti.Checked
            ' Warehouse, register and end date are required, and an end date equal to the 1900
            ' default counts as missing. The start date is not checked here.
            If (CodRmaf = 0) OrElse (CodMaga = 0) OrElse (ADatregC = CDate("01/01/1900")) Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128148031154506357, "Impostare i dati prima di eseguire la stampa"))
                Exit Sub
            End If

            ' A definitive print sent to the preview gets a page-numbering warning before the
            ' general definitive confirmation, so it needs two Yes answers.
            If (nDestin = 0 And TipoStampa = "D") Then
                If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128142130557547236, "ATTENZIONE: La stampa su carta da anteprima su video può sfalsare la corretta numerazione delle pagine. Proseguo?")) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            If TipoStampa = "D" Then
                If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 127955404135781025, "ATTENZIONE! E' stata selezionata una stampa definitiva. " & vbCrLf & "Procedere con la stampa?")) = Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If
            ' The cursor is restored in Finally, including on the early exits below.
            Me.Cursor = Cursors.WaitCursor

            ' Nothing is processed unless the log starts; LogStop is called on every later exit.
            If Not oCleRecs.LogStart("BN15RECS", "Stampa registro carico/scarico") Then Exit Sub

            'Cancello i dati della caduta precedente
            oMenu.ResetTblInstId("TTHHSTMP", False, oCleRecs.lIITTrecs)
            oMenu.ResetTblInstId("TTHHSTMR", False, oCleRecs.lIITTrecs)

            ' Passes every normalised option to the entity; on failure the log is closed and no
            ' report runs. The reports below read TTHHSTMP and TTHHSTMR filtered by company and
            ' lIITTrecs.
            If Not oCleRecs.EseguiElaborazione(DaDatregC, ADatregC, CodMaga, CodRmaf, Ordinamento, DaCodNum, ACodNum, _
                                               DaCodAlf, ACodAlf, TipoStampa, NoteRegistro, inMovimentoPeriodo, _
                                               inRiepilogoFinale, inTuttiSaldi, inVitigniObsoleti, ConsideraSaldiGiacenza) _
           Then oCleRecs.LogStop() : Exit Sub
            Dim NumRec As Int32 = 0
            Dim selFormula As String = ""
            Dim selFormulaR As String = ""
            Dim RstRptCfg As Object

            '-------------------------------------------------------
            '-- Movimento del periodo
            If oCleRecs.strTipoStampaMAF = "S" Then
                NomeReportP = "BSVISMAFAR.RPT"
            Else
                NomeReportP = "BSVISMAF.RPT"
            End If
            NomeReportR = "Reports2"
            If inMovimentoPeriodo = True Then
                ' ReportPEInit returns a two-dimensional array whose second index walks the report
                ' jobs; row 0 holds the job handle and row 2 its stored selection formula. Nothing
                ' aborts the print.
                RstRptCfg = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15RECS", NomeReportR, " ", 0, nDestin, NomeReportP, False, "Stampa/Visualizzazione Registro Carico/Scarico", False)
                If RstRptCfg Is Nothing Then oCleRecs.LogStop() : Exit Sub
                selFormula = "{TTHHSTMP.codditt} = " + CStrSQL(oApp.Ditta) + " AND " + "{TTHHSTMP.instid}=" & oCleRecs.lIITTrecs
                ' Entries start at 1, so entry 0 is not run. Each job gets the company and
                ' instance filter merged into its own selection formula, the date range, the
                ' register description and a heading chosen by print type, and is then run by
                ' ReportPEVai.
                For i = 1 To UBound(RstRptCfg, 2)
                    NumRec = oMenu.PESetSelectionFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), CrpeResolveFormula(Me, CType(RstRptCfg, Array).GetValue(2, i), selFormula))

                    NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "DADATA", CStrSQL(DaDatregC.ToShortDateString))
                    NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "ADATA", CStrSQL(ADatregC.ToShortDateString))
                    NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "NOMEREGISTRO", CStrSQL(lbXx_codrmaf.Text))
                    If TipoStampa = "P" Then NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "PROVADEF", CStrSQL("STAMPA DI PROVA"))
                    ' A definitive print carries an empty heading, while trial and annual stock
                    ' prints carry a label naming them.
                    If TipoStampa = "D" Then NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "PROVADEF", CStrSQL(""))
                    If TipoStampa = "G" Then NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "PROVADEF", CStrSQL("STAMPA GIACENZA"))

                    NumRec = oMenu.ReportPEVai(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)))
                Next
            End If


            '-------------------------------------------------------
            '-- Riepilogo e tutti saldi
            If inRiepilogoFinale = True Or inTuttiSaldi = True Then
                ' Summary layout: annual stock prints use BSVIMAFS when earlier balances are
                ' considered and BSVIMAFG otherwise; trial and definitive prints use BSVIMAFR.
                If TipoStampa = "G" Then
                    If ConsideraSaldiGiacenza Then
                        NomeReportP = "BSVIMAFS.RPT"
                    Else
                        NomeReportP = "BSVIMAFG.RPT"
                    End If
                Else
                    NomeReportP = "BSVIMAFR.RPT"
                End If
                NomeReportR = "Reports2"
                If inRiepilogoFinale = True Or inTuttiSaldi = True Then
                    RstRptCfg = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15RECS", NomeReportR, " ", 0, nDestin, NomeReportP, False, "Stampa/Visualizzazione Registro Carico/Scarico", False)
                    If RstRptCfg Is Nothing Then oCleRecs.LogStop() : Exit Sub
                    selFormulaR = "{TTHHSTMR.codditt} = " + CStrSQL(oApp.Ditta) + " AND " + "{TTHHSTMR.instid}=" & oCleRecs.lIITTrecs
                    For i = 1 To UBound(RstRptCfg, 2)
                        NumRec = oMenu.PESetSelectionFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), CrpeResolveFormula(Me, CType(RstRptCfg, Array).GetValue(2, i), selFormulaR))

                        ' Numeric ordering sorts the summary by tt_codviti and alphabetical
                        ' ordering by tt_codesteso; the choice is also passed to the report as
                        ' ORDINAMENTO.
                        If Ordinamento = "N" Then
                            NumRec = oMenu.PESetNthSortField(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), 0, "{TTHHSTMR.tt_codviti}", 1)
                            NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "ORDINAMENTO", CStrSQL("N"))
                        Else
                            NumRec = oMenu.PESetNthSortField(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), 0, "{TTHHSTMR.tt_codesteso}", 1)
                            NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "ORDINAMENTO", CStrSQL("A"))
                        End If

                        NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "DADATA", CStrSQL(DaDatregC.ToShortDateString))
                        NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "ADATA", CStrSQL(ADatregC.ToShortDateString))
                        NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "NOMEREGISTRO", CStrSQL(lbXx_codrmaf.Text))
                        If TipoStampa = "P" Then NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "PROVADEF", CStrSQL("STAMPA DI PROVA"))
                        If TipoStampa = "D" Then NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "PROVADEF", CStrSQL(""))
                        If TipoStampa = "G" Then NumRec = oMenu.PESetFormula(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)), "PROVADEF", CStrSQL("STAMPA GIACENZA"))

                        NumRec = oMenu.ReportPEVai(NTSCInt(CType(RstRptCfg, Array).GetValue(0, i)))
                    Next
                End If
            End If
            ' Reached only when both report blocks finished without an exception.
            oCleRecs.LogWrite(oApp.Tr(Me, 128142148726012168, "Elaborazione/stampa Registro carico/scarico ultimata."), False)
            Me.Cursor = Cursors.Default

            oCleRecs.LogStop()
            ' LogError is read after LogStop; when it is set, the user may open the log file in
            ' Notepad.
            If oCleRecs.LogError Then
                If oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128142144354795741, "Esistono dei messaggi nel file di log della Stampa registro carico/scarico. Visualizzare il file?")) = Windows.Forms.DialogResult.Yes Then
                    Process.Start("notepad", oCleRecs.LogFileName)
                End If
            End If

        Catch ex As Exception
            ' The log is also closed on error, before the error is shown.
            oCleRecs.LogStop()
            GestErr(ex, Me, "")
        Finally
            Me.Cursor = Cursors.Default
            ' Runs after every outcome, so the next print starts with these printer flags.
            oMenu.ReportSetprinter = True
            oMenu.ReportUseLastPrinter = False
        End Try
    End Sub

    ''' <summary>
    ''' Lists the restore points the entity holds for the chosen warehouse and register, numbered by
    ''' the dictionary keys, and restores the one the user enters after two confirmations.
    ''' </summary>
    Public Overridable Sub RipristinaMovimenti()
        Dim CodMaga As Int16 = 0, CodRmaf As Int16 = 0

        Try
            ValidaLastControl()

            CodMaga = NTSCShort(edCodmaga.Text)
            CodRmaf = NTSCShort(edCodrmaf.Text)
            If (CodRmaf = 0) OrElse (CodMaga = 0) Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128148031154526357, "Selezionare magazzino e registro prima di tentare il ripristino."))
                Exit Sub
            End If

            Dim dizRipristino As New Dictionary(Of Integer, String)
            Dim Messaggio As String = ""
            ' A False return and an empty list both lead to the no-restore-points message.
            If oCleRecs.PuntiRipristino(CodMaga, CodRmaf, dizRipristino) AndAlso dizRipristino.Count > 0 Then
                For Each rip As KeyValuePair(Of Integer, String) In dizRipristino
                    ' Each line shows the key the user must type; for example, key 3 with text T
                    ' shows as "3) T".
                    Messaggio = Messaggio & rip.Key.ToString & ") " & rip.Value & Environment.NewLine
                Next
                Messaggio = Messaggio & Environment.NewLine
                Messaggio = Messaggio & "Selezionare il punto di ripristino. (0 = nessuno)"
                Dim punto As String = oApp.InputBoxNew(Messaggio, "0", "N", False)
                ' 0, an empty answer or non-numeric text cancels. A number that is not among the
                ' keys makes the dictionary lookup below throw, and the error goes to GestErr
                ' without anything being restored.
                If IsNumeric(punto) AndAlso NTSCInt(punto) > 0 Then
                    If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128148031154526358, "ATTENZIONE: Verranno ripristinati i progressivi ed i movimenti per il magazzino selezionato. Proseguo?")) = Windows.Forms.DialogResult.Yes Then
                        If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 128148031154526359, "ATTENZIONE: Se ci sono più registri sullo stesso magazzino devono essere ripristinati prima di ristampare. Proseguo?")) = Windows.Forms.DialogResult.Yes Then
                            ' The entity receives the text stored for the chosen key, not the
                            ' number.
                            If oCleRecs.RipristinaProgressivi(CodMaga, CodRmaf, dizRipristino(NTSCInt(punto))) Then
                                oApp.MsgBoxInfo(oApp.Tr(Me, 128148031154526356, "Ripristino completato."))
                                ' Re-runs the register validation to show the restored last print
                                ' date and row number.
                                Call edCodrmaf_Validated(edCodrmaf, Nothing)
                            End If
                        End If
                    End If
                End If
            Else
                oApp.MsgBoxInfo(oApp.Tr(Me, 128148031154526355, "Non esistono punti di ripristino per il magazzino selezionato."))
            End If

        Catch ex As Exception : GestErr(ex, Me, "") : Finally
        End Try
    End Sub

End Class
