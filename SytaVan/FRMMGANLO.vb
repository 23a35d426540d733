''' <summary>
''' Lets the user create, open, edit, delete and print the lot records of one article in a grid
''' bound to the ANALOTTI table. Init must run first: it builds the form's controls, creates the
''' entity through NTSIstanziaDll and initializes it. The Load handler then sets up the columns,
''' copies company and user options into entity flags and, when the form is opened with call
''' parameters, starts New or Open by itself. Toolbar actions go through Salva, which confirms and
''' saves the pending row, and through SetStato0 and SetStato1, which hide or show the panels and
''' buttons. dsAnlo is filled by the entity's Nuovo or Apri, and dcAnlo binds its ANALOTTI table to
''' the grid.
''' </summary>
Public Class FRMMGANLO
    Inherits FRM__CHIL

    ''' <summary>
    ''' Entity created in Init. The selection dialogs write the article code and lot number into it,
    ''' and it does the loading, saving and restoring of rows.
    ''' </summary>
    Public oCleAnlo As CLEMGANLO
    ''' <summary>
    ''' Parameters from a calling program, or Nothing when the form is opened directly. In strParam
    ''' a leading "NUOV;" asks for a new lot, the article code starts at character 6 and spans
    ''' CodartMaxLen characters, and a 9-character lot number follows after one more character. The
    ''' form overwrites strParam with the saved lot, or with "" on cancel, so the caller can read
    ''' the result.
    ''' </summary>
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Declared without New, so it stays Nothing until Nuovo or Apri returns a dataset holding the
    ''' ANALOTTI table.
    ''' </summary>
    Public dsAnlo As DataSet
    ''' <summary>
    ''' Sits between the ANALOTTI table and the grid. Its Position and Filter tell the entity's
    ''' Ripristina which row to restore.
    ''' </summary>
    Public dcAnlo As New BindingSource
    ''' <summary>
    ''' Set to True after the current row has been restored from the toolbar.
    ''' </summary>
    Public bAfterRipristina As Boolean = False
    Public bPrimo As Boolean = True
    ''' <summary>
    ''' The Shadows properties below replace the base form's Moduli values with fixed ones for this
    ''' form. Moduli gets its own value and the other five return zero.
    ''' </summary>
    Private Moduli_P As Integer = 134217760
    Public Shadows ReadOnly Property Moduli() As Integer
        Get
            Moduli = Moduli_P
        End Get
    End Property
    Private ModuliExt_P As Integer = 0
    Public Shadows ReadOnly Property ModuliExt() As Integer
        Get
            ModuliExt = ModuliExt_P
        End Get
    End Property
    Private ModuliSup_P As Integer = 0
    Public Shadows ReadOnly Property ModuliSup() As Integer
        Get
            ModuliSup = ModuliSup_P
        End Get
    End Property
    Private ModuliSupExt_P As Integer = 0
    Public Shadows ReadOnly Property ModuliSupExt() As Integer
        Get
            ModuliSupExt = ModuliSupExt_P
        End Get
    End Property
    Private ModuliPtn_P As Integer = 0
    Public Shadows ReadOnly Property ModuliPtn() As Integer
        Get
            ModuliPtn = ModuliPtn_P
        End Get
    End Property
    Private ModuliPtnExt_P As Integer = 0
    Public Shadows ReadOnly Property ModuliPtnExt() As Integer
        Get
            ModuliPtnExt = ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' True after a new lot has been started through the selection dialog, False after an existing
    ''' one has been opened.
    ''' </summary>
    Public bNew As Boolean

    ''' <summary>
    ''' Returns False in two cases: the entity library cannot be instantiated (an error message is
    ''' shown first), or the entity's own Init fails. An empty Ditta falls back to the application's
    ''' current company. InitializeComponent runs here, so the form's controls exist only after Init
    ''' has been called.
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
        GctlTipoDoc = ""

        InitializeComponent()
        ' Keeps the form from shrinking below its designer size.
        Me.MinimumSize = Me.Size

        Dim object_entity As Object = Nothing
        Dim errore As String = ""
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNMGANLO", "BEMGANLO", object_entity, errore, False) Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128565280057686734, "ERRORE in fase di creazione Entity:" & Chr(13) & Chr(10) & "|" & errore & "|"))
            Return False
        End If
        oCleAnlo = object_entity
        ' Menu.Remoting fills strRemoteServer and strRemotePort, and the entity Init call below
        ' uses both.
        Me.bRemoting = Menu.Remoting("BNMGANLO", strRemoteServer, strRemotePort)
        ' The handler is attached before the entity's Init, so events raised during initialization
        ' already reach the form.
        AddHandler oCleAnlo.RemoteEvent, AddressOf GestisciEventiEntity
        If Not oCleAnlo.Init(oApp, oScript, oMenu.oCleComm, "ANALOTTI", Me.bRemoting, strRemoteServer, strRemotePort) Then
            Return False
        End If
        Return True

    End Function

    ''' <summary>
    ''' Configures the toolbar images and the caption, length, range and required flag of each grid
    ''' column. The BeginEndInit calls with False and then True bracket the whole setup and run even
    ''' if a step throws.
    ''' </summary>
    Public Overridable Sub InitControls()
        InitControlsBeginEndInit(Me, False)
        Try
            ' A failure while loading an image is swallowed, so a missing image file does not stop
            ' the rest of the column setup.
            Try
                Me.tlbNuovo.GlyphPath = oApp.ChildImageDir & "\new.gif"
                Me.tlbApri.GlyphPath = oApp.ChildImageDir & "\open.gif"
                Me.tlbSalva.GlyphPath = oApp.ChildImageDir & "\recagg.gif"
                Me.tlbRipristina.GlyphPath = oApp.ChildImageDir & "\recrestore.gif"
                Me.tlbCancella.GlyphPath = oApp.ChildImageDir & "\recdelete.gif"
                Me.tlbOle.GlyphPath = oApp.ChildImageDir & "\ole_1.gif"
                Me.tlbStrumenti.GlyphPath = oApp.ChildImageDir & "\options.gif"
                Me.tlbParametri.GlyphPath = oApp.ChildImageDir & "\ordini.gif"
                Me.tlbStampa.GlyphPath = oApp.ChildImageDir & "\print.gif"
                Me.tlbStampaVideo.GlyphPath = oApp.ChildImageDir & "\prnscreen.gif"
                Me.tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.gif"
                Me.tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.gif"
            Catch ex As Exception
            End Try

            Me.tlbMain.NTSSetToolTip()

            Me.grvAnlo.NTSSetParam(oMenu, oApp.Tr(Me, 128715581046690858, "Griglia Anagrafica Lotti"))
            ' The grid refuses new rows by default. Salva turns insertion on briefly when the
            ' table holds added rows, so the grid's save accepts them.
            Me.grvAnlo.NTSAllowInsert = False
            ' Lot number: mask "0", at most 9 digits, range 0 to 999999999. This is the same width
            ' as the lot slice read from the call parameters.
            Me.alo_lotto.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128715581274347108, "Lotto"), "0", 9, 0, 999999999)	  'oData, cCaption, cMask, nMaxLen, nMinValue, nMaxValue
            Me.alo_descr.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128715581539034608, "Descrizione"), 40, True)
            Me.alo_codalf.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128715582406387733, "ID lotto alfanumerico"), 18, False)
            Me.alo_dtprep.NTSSetParamDATA(oMenu, oApp.Tr(Me, 128715583044043983, "Data preparazione/produzione"), True)
            Me.alo_dtscad.NTSSetParamDATA(oMenu, oApp.Tr(Me, 128715583632168983, "Data scadenza"), False)
            Me.alo_note.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128715878637136736, "Note"), 0, True)
            Me.alo_codpqua.NTSSetParamNUMTabe(oMenu, oApp.Tr(Me, 129376509206271846, "C. parametro qualità lotto"), 226)
            Me.xx_codpqua.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129376509727678096, "Descr. par. qualità lotto"), 0)
            Me.alo_lottox.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129512458216599975, "Lotto"), 50, False)
            Me.alo_nazorig.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129512458216687860, "Naz. origine"), 3, True)
            Me.alo_nazprov.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129512458216697625, "Naz. proven."), 3, True)
            Me.alo_descr2.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129512458216707390, "Descriz. interna"), 40, True)
            Me.alo_note2.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129512458216717155, "Note 2"), 255, True)
            Me.alo_ultagg.NTSSetParamDATA(oMenu, oApp.Tr(Me, 129512458216726920, "Dt. ult. agg."), True)
            Me.alo_dtlibera.NTSSetParamDATA(oMenu, oApp.Tr(Me, 129512458216736685, "Dt. libera"), True)
            Me.alo_codlotx.NTSSetParamNUMTabe(oMenu, oApp.Tr(Me, 129512458216756215, "cod. mod. creaz. lotto"), 357)
            Me.xx_codlotx.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129512458216765980, "Des. mod. creaz. lotto"), 0, True)
            Me.alo_dtcarbus.NTSSetParamDATA(oMenu, oApp.Tr(Me, 129527706460546875, "Data primo carico in Bus"), False)

            ' Runs after the standard setup so a script can change any of these settings.
            NTSScriptExec("InitControls", Me)
        Catch Err As Exception
            Dim strErr As String = CLN__STD.GestError(Err, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

    ''' <summary>
    ''' Order matters here: the controls and the empty state are set first, then the entity flags,
    ''' and only then an automatic New or Open, because both of those read the flags.
    ''' </summary>
    Public Overridable Sub FRMMGANLO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim nRetFunc As Integer = 0
        Dim dt As New DataTable
        Try
            InitControls()
            SetStato0()
            ' Stores the lot-number generation option for the entity. "N" is the default when the
            ' setting is absent.
            oCleAnlo.strGenNumLotto = NTSCStr(Me.oMenu.GetSettingBus("BSMGANLO", "OPZIONI", ".", "GenNumLotto", "N", " ", "N"))
            Me.oMenu.ValCodiceDb(Me.DittaCorrente, Me.DittaCorrente, "ANADITAC", "S", , dt)
            ' bLottoNew is True only when the company's ac_lotti2 column is "S". Salva uses it to
            ' choose between returning alo_lottox and alo_lotto to the caller.
            If dt.Rows.Count > 0 Then oCleAnlo.bLottoNew = IIf(NTSCStr(dt.Rows(0).Item("ac_lotti2")) = "S", True, False)
            dt.Clear()
            ' The setting comes back as a string and VB's conversion to Boolean reads numeric
            ' text, so the default "0" gives False and "1" gives True.
            oCleAnlo.bLottoUnivoco = CType(oMenu.GetSettingBus("OPZIONI", ".", ".", "LottoUnivoco", "0", " ", "0"), Boolean)
            GctlSetRoules()
            ' When called by another program, New and Open are disabled so the user stays on the
            ' requested record. A "NUOV;" prefix starts a new lot. Otherwise the record is opened
            ' only if something follows the first five characters, so a parameter of five
            ' characters or fewer does nothing.
            If Not oCallParams Is Nothing Then
                Me.tlbNuovo.Enabled = False
                Me.tlbApri.Enabled = False
                If Mid(oCallParams.strParam, 1, 5) = "NUOV;" Then
                    Call tlbNuovo_ItemClick(Me, Nothing)
                Else
                    If Mid(oCallParams.strParam, 6) <> "" Then
                        Call tlbApri_ItemClick(Me, Nothing)
                    End If
                End If
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            dt.Clear()
        End Try

    End Sub

    ''' <summary>
    ''' dsAnlo is still Nothing if no record was ever opened. The empty Catch absorbs the exception
    ''' that Dispose then raises.
    ''' </summary>
    Public Overridable Sub FRMMGANLO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try

            dcAnlo.Dispose()
            dsAnlo.Dispose()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' With unsaved changes: Cancel keeps the form open, No clears strParam so the caller receives
    ''' no lot, and Yes saves and keeps the form open if saving fails. The Try around strParam
    ''' covers forms opened without call parameters.
    ''' </summary>
    Public Overridable Sub FRMMGANLO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try

            If oCleAnlo.RecordIsChanged Then
                Select Case oApp.MsgBoxInfoYesNoCancel_DefYes(oApp.Tr(Me, 130089597464870975, "Salvare le eventuali modifiche prima di uscire?"))
                    Case Windows.Forms.DialogResult.Cancel
                        e.Cancel = True
                    Case Windows.Forms.DialogResult.No
                        Try
                            oCallParams.strParam = ""
                        Catch ex As Exception
                        End Try
                    Case Windows.Forms.DialogResult.Yes
                        If Not Salva() Then e.Cancel = True
                End Select
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving an edited row saves it. If Salva fails, the grid keeps the focus on that row by
    ''' refusing the update.
    ''' </summary>
    Public Overridable Sub grvAnlo_NTSBeforeRowUpdate(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvAnlo.NTSBeforeRowUpdate
        Try

            If Not Salva() Then
                e.Allow = False
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub grvAnlo_NTSFocusedRowChanged(ByVal sender As System.Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvAnlo.NTSFocusedRowChanged
        Try
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    ''' <summary>
    ''' Any record already shown is saved, cleared and reset first, and a failed save aborts the
    ''' whole action. Then FRMMGSELO runs in new mode. It shares oCleAnlo through InitEntity and
    ''' writes into it the article and lot that are read afterwards. When a calling program supplied
    ''' an article code, the dialog receives it with bDaProgramma set.
    ''' </summary>
    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Dim frmMgSelo As FRMMGSELO = Nothing
        Try
            If Me.pnDescrizioneArticolo.Visible Then
                If Not Salva() Then Exit Sub
                ChiudiDs()
                SetStato0()
            End If
            frmMgSelo = NTSNewFormModal("FRMMGSELO")
            'call forms: seleziona lotto
            frmMgSelo.bNew = True
            frmMgSelo.Init(oMenu, Nothing, Me.DittaCorrente, Nothing)
            frmMgSelo.Text = oApp.Tr(Me, 129376615091681782, "Nuova Anagrafica Articolo/Lotto")
            If Not oCallParams Is Nothing Then
                frmMgSelo.bDaProgramma = True
                frmMgSelo.strCodart = Mid(oCallParams.strParam, 6, CodartMaxLen).Trim
            End If
            'carica le entity
            frmMgSelo.InitEntity(oCleAnlo)
            frmMgSelo.ShowDialog(Me)
            ' If the dialog is cancelled, a form opened from the menu just stays as it is. A form
            ' opened by a program closes with an empty strParam, so the caller sees that nothing
            ' was created.
            If frmMgSelo.bAnnullato Then
                If oCallParams Is Nothing Then
                    Exit Sub
                Else
                    oCallParams.strParam = ""
                    Me.Close()
                    Exit Sub
                End If
            End If
            bNew = True
            ' correttezza progressivo
            If oCleAnlo.Nuovo(oCleAnlo.strCodart, oCleAnlo.lLotto, dsAnlo) Then
                'settaggio sorgente dati
                dcAnlo.DataSource = dsAnlo.Tables("ANALOTTI")
                ' The loaded rows are accepted before NTSNuovo adds the new one, so that row is
                ' the only Added row. Salva looks for exactly that to allow insertion.
                dsAnlo.AcceptChanges()

                dcAnlo.MoveFirst()
                'settaggio sorgente
                grAnlo.DataSource = dcAnlo
                SettaDescrizioni()
                grvAnlo.Focus()
                ' The new grid row is added first. The entity's defaults are applied next, then
                ' the grid's configured defaults, so the grid defaults run last.
                grvAnlo.NTSNuovo()
                Call oCleAnlo.ImpostaNuovaRiga
                GctlApplicaDefaultValueGrid(grvAnlo)
                SetStato1()
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not frmMgSelo Is Nothing Then frmMgSelo.Dispose()
            frmMgSelo = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Without call parameters the user picks the article and lot in FRMMGSELO, and a cancel leaves
    ''' the form unchanged. With parameters no dialog is shown. For example, if CodartMaxLen is 18,
    ''' the code is taken from characters 6 to 23 and the lot from characters 25 to 33.
    ''' </summary>
    Public Overridable Sub tlbApri_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbApri.ItemClick
        Dim frmMgSelo As FRMMGSELO = Nothing
        Try
            If Me.pnDescrizioneArticolo.Visible Then
                If Not Salva() Then Exit Sub
                ChiudiDs()
                SetStato0()
            End If

            If oCallParams Is Nothing Then
                frmMgSelo = NTSNewFormModal("FRMMGSELO")
                'call forms: seleziona lotto
                frmMgSelo.bNew = False
                frmMgSelo.Init(oMenu, Nothing, Me.DittaCorrente, Nothing)
                frmMgSelo.Text = oApp.Tr(Me, 129376614990282022, "Apri Anagrafica Articolo/Lotto")
                'carica le entity
                frmMgSelo.InitEntity(oCleAnlo)
                frmMgSelo.ShowDialog(Me)
                If frmMgSelo.bAnnullato Then Exit Sub
                bNew = False
            Else
                oCleAnlo.strCodart = Mid(oCallParams.strParam, 6, CodartMaxLen).Trim
                oCleAnlo.lLotto = NTSCInt(Mid(oCallParams.strParam, 6 + CodartMaxLen + 1, 9))
            End If
            ' SetStato1 runs before SettaDescrizioni here, while the new-lot path calls them in
            ' the opposite order. Both end with the grid focused.
            If oCleAnlo.Apri(oCleAnlo.strCodart, oCleAnlo.lLotto, dsAnlo) Then
                'settaggio sorgente dati
                dcAnlo.DataSource = dsAnlo.Tables("ANALOTTI")
                dsAnlo.AcceptChanges()
                dcAnlo.MoveFirst()
                'settaggio sorgente
                grAnlo.DataSource = dcAnlo
                SetStato1()
                SettaDescrizioni()
                Call grvAnlo.Focus()
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not frmMgSelo Is Nothing Then frmMgSelo.Dispose()
            frmMgSelo = Nothing
        End Try
    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try

            Call Salva()
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try

            ' NTSRipristinaRigaCorrenteBefore decides whether the restore goes ahead. The entity
            ' reloads the row at the binding position under the current filter. If no rows remain,
            ' the form returns to the empty state.
            If grvAnlo.NTSRipristinaRigaCorrenteBefore(dcAnlo, True) Then
                bAfterRipristina = True
                oCleAnlo.Ripristina(dcAnlo.Position, dcAnlo.Filter)
                grvAnlo.NTSRipristinaRigaCorrenteAfter()
                If grvAnlo.RowCount = 0 Then
                    SetStato0()
                End If
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            ' The row is removed in the grid and saved at once with Salva(True). If that save
            ' fails, RejectChanges undoes every pending change in the table, not just the
            ' deletion.
            If Not grvAnlo.NTSDeleteRigaCorrente(dcAnlo) Then Exit Sub
            If Not oCleAnlo.Salva(True) Then
                dsAnlo.Tables("ANALOTTI").RejectChanges()
                Exit Sub
            Else
                If grvAnlo.RowCount = 0 Then
                    SetStato0()
                End If
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbDeleteEx_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbDeleteEx.ItemClick
        Try
            ' The default answer is No. The confirmation text warns that no one else may be
            ' working in the related modules while the bulk deletion runs.
            If oApp.MsgBoxInfoYesNo_DefNo(oApp.Tr(Me, 129526920654179687, "Confermi la cancellazione delle anagrafiche lotti inutilizzate e/o create per errore?" & Chr(13) & Chr(10) & "(Nessuno deve lavorare in Magazzino/Ordini/Proposte d'ordine/Liste selezionate articoli/Liste di produzione/Progressivi articoli/Picking)")) = Windows.Forms.DialogResult.No Then Exit Sub

            Me.Cursor = Cursors.WaitCursor

            ' Deletes unused lot records through the entity. The form then reports completion and
            ' closes. The wait cursor is reset in Finally even if an error occurs.
            oCleAnlo.DeleteAnalotti()

            oApp.MsgBoxInfo(oApp.Tr(Me, 129526920353388671, "Elaborazione completata"))

            Me.Close()
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Saves first so the linked objects refer to a stored lot. The parameter string joins "APRI",
    ''' "L", "0", the article code and the lot with "§" separators, for example "APRI§L§0§ART1§12".
    ''' Nothing is opened when the article code is blank.
    ''' </summary>
    Public Overridable Sub tlbOle_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbOle.ItemClick
        Dim strParams As String = ""
        Try
            If Not Salva() Then Exit Sub
            If grvAnlo.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            Dim codart As String = oCleAnlo.strCodart
            Dim lotto As String = NTSCStr(grvAnlo.NTSGetCurrentDataRow().Item("alo_lotto"))
            If codart.Trim <> "" Then
                strParams = "APRI§L§0§" & codart & "§" & lotto
                oMenu.RunChild("BS__AOLE", "CLS__AOLE", oApp.Tr(Me, 128575012873982601, "Oggetti associati"), Me.DittaCorrente, , , , strParams)
            End If
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Sends an F1 keystroke so the usual help handling of the form responds.
        SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try

            Me.Close()
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbParametri_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbParametri.ItemClick
        Dim frmSqValo As FRMSQVALO = Nothing
        'agg.07/09/07
        'Modifica degli scopi del bottone "Par. Qualità Lotto"
        'ora le gestioni possibili sono a seguire le sotto parti:
        '0) indicare un valore in colonna 'C. parametro qualità lotto'
        '1) inserire e cacellare i valori associati al parametro qualità singolo lotto corrente
        Try
            ' A row must be selected, and it must have a nonzero quality code before values can be
            ' entered. Pending edits are saved, and the code is checked by the entity before the
            ' values dialog opens.
            If Me.grvAnlo.NTSGetCurrentDataRow Is Nothing Then Exit Sub

            If NTSCInt(Me.grvAnlo.NTSGetCurrentDataRow.Item("alo_codpqua")) = 0 Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129376523548771846, "Indicare un codice parametro qualità valido prima di passare all'inserimento dei valori."))
                Exit Sub
            End If

            If Not Salva() Then Exit Sub

            If Not oCleAnlo.VerificaCampqua(NTSCInt(Me.grvAnlo.NTSGetCurrentDataRow.Item("alo_codpqua"))) Then Exit Sub
            frmSqValo = NTSNewFormModal("FRMSQVALO")
            If Not frmSqValo.Init(oMenu, , Me.DittaCorrente) Then Exit Sub
            'carica le entity
            frmSqValo.InitEntity(oCleAnlo)
            frmSqValo.strValoCodart = NTSCStr(Me.grvAnlo.NTSGetCurrentDataRow.Item("alo_codart"))
            frmSqValo.lValoLotto = NTSCInt(Me.grvAnlo.NTSGetCurrentDataRow.Item("alo_lotto"))
            frmSqValo.nValoCodpqua = NTSCInt(Me.grvAnlo.NTSGetCurrentDataRow.Item("alo_codpqua"))
            frmSqValo.bValoAnnulla = False
            frmSqValo.ShowDialog()
            ' If the values dialog is cancelled, any values stored for this article and lot are
            ' deleted. If it is confirmed, the quality code field is locked so it cannot change
            ' after values exist.
            If frmSqValo.bValoAnnulla Then
                If Not oCleAnlo.CancellaVallotti(NTSCStr(Me.grvAnlo.NTSGetCurrentDataRow.Item("alo_codart")), NTSCInt(Me.grvAnlo.NTSGetCurrentDataRow.Item("alo_lotto"))) Then
                    Exit Sub
                End If
            Else
                Me.alo_codpqua.Enabled = False
            End If

        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        Finally
            If Not frmSqValo Is Nothing Then frmSqValo.Dispose()
            frmSqValo = Nothing
        End Try
    End Sub

    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        oMenu.ReportImposta(Me)
    End Sub

    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            Call Stampa(1)
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            Call Stampa(0)
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub

    '===========================================================
    'Routine di gestione
    '===========================================================
    Public Overridable Sub ChiudiDs()
        ' Clears the binding source and the dataset only while the grid is visible. The empty
        ' Catch absorbs errors, such as when no dataset has been loaded yet.
        Try
            'DataGrid visibile ?
            If grAnlo.Visible Then
                dcAnlo.Clear()
                dsAnlo.Clear()
            End If
        Catch
        End Try

    End Sub

    Public Overridable Function Salva() As Boolean
        Try
            ' Commits the value still being edited and moves to the first column, so the last edit
            ' is in the row before the check for changes.
            ValidaLastControl()
            grvAnlo.NTSMoveFirstColunn()
            If oCleAnlo.RecordIsChanged Then
                ' The grid refuses new rows by default, so insertion is allowed just long enough
                ' for the row added by New to be saved. It is turned off again right after.
                If dsAnlo.Tables("ANALOTTI").Select("", "", DataViewRowState.Added).Length > 0 Then grvAnlo.NTSAllowInsert = True
            End If
            ' The grid asks whether to save the current row. Yes saves through the entity after
            ' the out-of-range checks, No restores the row, Cancel returns False, and Abort falls
            ' through to True.
            Dim dRes As DialogResult = grvAnlo.NTSSalvaRigaCorrente(dcAnlo, oCleAnlo.RecordIsChanged, False)
            grvAnlo.NTSAllowInsert = False
            Select Case dRes
                Case Windows.Forms.DialogResult.Yes
                    If Not GctlControllaOutNotEqual() Then Return False
                    If Not oCleAnlo.Salva(False) Then Return False
                    ' For a caller that asked for a new lot, the saved lot is written back into
                    ' strParam and the form closes at once. The alphanumeric alo_lottox is
                    ' returned when bLottoNew is set, otherwise the numeric alo_lotto.
                    If Not oCallParams Is Nothing Then
                        If Mid(oCallParams.strParam, 1, 5) = "NUOV;" Then
                            If oCleAnlo.bLottoNew Then
                                oCallParams.strParam = NTSCStr(grvAnlo.NTSGetCurrentDataRow.Item("alo_lottox")).ToString
                            Else
                                oCallParams.strParam = NTSCInt(grvAnlo.NTSGetCurrentDataRow.Item("alo_lotto")).ToString
                            End If
                            Me.Close()
                            Return True
                        End If
                    End If
                Case Windows.Forms.DialogResult.No
                    oCleAnlo.Ripristina(dcAnlo.Position, dcAnlo.Filter)
                Case Windows.Forms.DialogResult.Cancel
                    Return False
                Case Windows.Forms.DialogResult.Abort
            End Select
            Return True
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try

    End Function

    ''' <summary>
    ''' Empty state: the panels are hidden and every record-related button is disabled. New and Open
    ''' keep their current state.
    ''' </summary>
    Public Overridable Sub SetStato0()
        Me.pnDescrizioneArticolo.Visible = False
        Me.pnGriglia.Visible = False
        Me.tlbSalva.Enabled = False
        Me.tlbRipristina.Enabled = False
        Me.tlbCancella.Enabled = False
        Me.tlbParametri.Enabled = False
        Me.tlbStrumenti.Enabled = False
        Me.tlbStampa.Enabled = False
        Me.tlbStampaVideo.Enabled = False
    End Sub

    ''' <summary>
    ''' The counterpart of SetStato0. It passes the same panels and buttons to GctlSetVisEnab and
    ''' then focuses the grid.
    ''' </summary>
    Public Overridable Sub SetStato1()
        GctlSetVisEnab(pnGriglia, True)
        GctlSetVisEnab(pnDescrizioneArticolo, True)
        Me.GctlSetVisEnab(tlbSalva, False)
        Me.GctlSetVisEnab(tlbRipristina, False)
        Me.GctlSetVisEnab(tlbCancella, False)
        Me.GctlSetVisEnab(tlbParametri, False)
        Me.GctlSetVisEnab(tlbStrumenti, False)
        Me.GctlSetVisEnab(tlbStampa, False)
        Me.GctlSetVisEnab(tlbStampaVideo, False)
        Me.grAnlo.Focus()
    End Sub

    Public Overridable Sub SettaDescrizioni()
        Try

            ' The article code goes inside the |...| section of the translated text, and the
            ' article description is appended only when it is not blank.
            Me.lbDescrizioneArticolo.Text = oApp.Tr(Me, 130421079763252512, "Articolo: '|" & oCleAnlo.strCodart & "|'")
            If oCleAnlo.strDescodart.Trim <> "" Then
                Me.lbDescrizioneArticolo.Text &= " - " & oCleAnlo.strDescodart
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' nDestin comes from the toolbar: 1 for the printer button, 0 for the screen button. The
    ''' selection formula limits the report to the current company and the current article.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        Dim report As Object
        Dim nErr As Int32 = 0
        Dim strCodditt As String = ""
        Try


            strCodditt = "{ANALOTTI.codditt} = " & ConvStrRpt(Me.DittaCorrente) _
                & " And {ANALOTTI.alo_codart} = " & ConvStrRpt(oCleAnlo.strCodart)

            report = Me.oMenu.ReportPEInit(oApp.Ditta, Me, "BSMGANLO", "Reports1", " ", 0, nDestin, "BSMGANLO.RPT", False, "Anagrafica Lotti")

            ' ReportPEInit returns Nothing when there is nothing to print, and returns a
            ' two-dimensional array otherwise.
            If report Is Nothing Then Exit Sub

            'seleziona riga di report selezionata 
            For i As Integer = 1 To UBound(report, 2)
                nErr = Me.oMenu.PESetSelectionFormula(NTSCInt(CType(report, Array).GetValue(0, i)), CrpeResolveFormula(Me, CStr(CType(report, Array).GetValue(2, i)), strCodditt))
                nErr = Me.oMenu.ReportPEVai(NTSCInt(CType(report, Array).GetValue(0, i)))
            Next
        Catch ex As Exception
            Dim strErr As String = CLN__STD.GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
End Class
