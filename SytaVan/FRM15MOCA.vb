' Drives a batch screen for winemaking documents. The user picks grape deliveries, filtered by
' delivery year, collection centre and grape code, then generates intake and production documents
' from the selected rows. Work is delegated to a CLE15MOCA entity created in Init and wired to
' GestisciEventiEntity. The Load handler fills defaults and the next document numbers.
' cmdSeleziona fills dsMoca and Bindcontrols shows it in the grid. tlbElabora generates the
' documents, refreshes the numbering and reloads the grid. Stampa runs two reports filtered on
' production documents for the chosen year.
Imports DevExpress.XtraBars
Imports SytaVan.CLN__STD
Imports DevExpress.XtraEditors
Public Class FRM15MOCA
    Inherits SytaVan.FRM__CHIL

    ''' <summary>
    ''' Backing value for the read-only Moduli property. It is the only one of these six fields that
    ''' does not start at 0, and no code here changes any of them.
    ''' </summary>
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0
    ''' <summary>
    ''' Business entity created in Init. Every data operation on this screen goes through it, so
    ''' handlers that can fire before Init succeeds check it for Nothing first.
    ''' </summary>
    Public oCleMoca As SytaVan.CLE15MOCA
    ''' <summary>
    ''' Filled by the entity's SelezionaConferimenti. Its MOVHHCONF table is the grid's source, and
    ''' the Elabora button reads the selected rows from it.
    ''' </summary>
    Public dsMoca As System.Data.DataSet
    Public dcMoca As New System.Windows.Forms.BindingSource
    Public oCallParams As SytaVan.CLE__CLDP
#Region " Codice generato da Progettazione Windows Form "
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
#End Region

    ''' <summary>
    ''' Sets the captions, formats and ranges of the header editors and grid columns, then runs any
    ''' script hooked to InitControls. An error is reported through GestErr, and the second
    ''' InitControlsBeginEndInit call still runs afterwards.
    ''' </summary>
    Public Overridable Sub InitControls()
        InitControlsBeginEndInit(Me, False)
        Try
            LoadImage()
            tlbMain.NTSSetToolTip()

            edDatareg.NTSSetParam(oMenu, oApp.Tr(Me, 129055175458314001, "Data vinificazione"), False)
            ' Collection centre is numeric, 0 to 9999, with a lookup zoom. The same 0 is the reset
            ' value used when validation fails.
            edCentro.NTSSetParam(oMenu, oApp.Tr(Me, 129055175458314003, "Centro di raccolta"), "0", 4, 0, 9999)
            edCentro.NTSSetParamZoom("ZOOMTABHHRA")
            edCodart.NTSSetParamTabe(oMenu, oApp.Tr(Me, 129055175458314004, "Codice uva"), 1, True)
            ' The two year fields accept 0 to 2099. The Load handler seeds both from the same
            ' company setting.
            edAnnoconf.NTSSetParam(oMenu, oApp.Tr(Me, 129055175458314005, "Anno conferimento"), "0", 4, 0, 2099)
            edAnnodoc.NTSSetParam(oMenu, oApp.Tr(Me, 129055175458314005, "Anno documento"), "0", 4, 0, 2099)
            edNumdoc.NTSSetParam(oMenu, oApp.Tr(Me, 128792510443793000, "Numero documento"), "0", 9, 0, 999999999)
            edSeriedoc.NTSSetParam(oMenu, oApp.Tr(Me, 128792510443949000, "Serie documento"), SerieMaxLen, False)
            edNumdocProduzione.NTSSetParam(oMenu, oApp.Tr(Me, 128792510443793001, "Numero documento"), "0", 9, 0, 999999999)
            edSerieDocProduzione.NTSSetParam(oMenu, oApp.Tr(Me, 128792510443949002, "Serie documento"), SerieMaxLen, False)

            ' Rows can only be edited, never added or deleted, because the grid shows deliveries
            ' loaded by the entity.
            grvConferimenti.NTSSetParam(oMenu, "Griglia conferimenti")
            grvConferimenti.NTSAllowInsert = False
            grvConferimenti.NTSAllowUpdate = True
            grvConferimenti.NTSAllowDelete = False
            grConferimenti.Enabled = True
            ' The selection checkbox stores S or N. tlbElabora counts rows with tt_selezionato =
            ' 'S' to decide whether there is anything to process.
            tt_selezionato.NTSSetParamCHK(oMenu, "Selezionato", "S", "N")
            xx_codhhva.NTSSetParamNUM(oMenu, "Codice vasca", "0", 4, 0, 9999)
            xx_codhhva.NTSSetParamZoom("ZOOMTABHHVA")
            xx_massavol.NTSSetParamNUM(oMenu, "Massa vol.", "##0.0000", 8, 0, 100)

            ' Locks the delivery and lookup columns, leaving the selection flag, vat code and mass
            ' volume among the editable ones.
            grvConferimenti.Columns("tt_codart").OptionsColumn.ReadOnly = True
            grvConferimenti.Columns("tt_lotto").OptionsColumn.ReadOnly = True
            grvConferimenti.Columns("tt_conferito").OptionsColumn.ReadOnly = True
            grvConferimenti.Columns("tt_numdoc").OptionsColumn.ReadOnly = True
            grvConferimenti.Columns("tt_datdoc").OptionsColumn.ReadOnly = True
            grvConferimenti.Columns("tt_conto").OptionsColumn.ReadOnly = True
            grvConferimenti.Columns("xx_codart").OptionsColumn.ReadOnly = True
            grvConferimenti.Columns("xx_conto").OptionsColumn.ReadOnly = True
            grvConferimenti.Columns("xx_ubicaz").OptionsColumn.ReadOnly = True
            grvConferimenti.Columns("xx_deshhva").OptionsColumn.ReadOnly = True

            edCentro.NTSForzaVisZoom = True
            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As System.Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

    ''' <summary>
    ''' Stores the menu, application and call parameters, chooses the company, builds the form and
    ''' creates the entity. Returns False if the entity cannot be created or its Init fails. An
    ''' empty Ditta falls back to the application's current company.
    ''' </summary>
    Public Overloads Function Init(ByRef Menu As SytaVan.CLE__MENU, ByRef Param As SytaVan.CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As SytaVan.CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param

        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = ""

        Call InitializeComponent()
        ' The size set by InitializeComponent becomes the minimum, so the form cannot shrink below
        ' its designed layout.
        MinimumSize = Size

        'crea oggetto di tipo entity
        Dim oErr As String = ""
        Dim oEntity As Object = Nothing
        ' Creates the entity object from the named libraries. On failure, oErr holds the reason
        ' and is shown to the user.
        If Not CLN__STD.NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15MOCA", "BE15MOCA", oEntity, oErr, False, "", "") Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128050437330625000, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & oErr & "|"))
            Return False
        End If
        oCleMoca = oEntity
        ' The handler is attached before the entity's Init, so events raised during that call
        ' already reach this form.
        AddHandler oCleMoca.RemoteEvent, AddressOf Me.GestisciEventiEntity
        'inizializzo oggetto entity
        If Not oCleMoca.Init(oApp, NTSScript, oMenu.oCleComm, "TTHHCONF", False, "", "") Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Assigns toolbar icons from the application's image folder. A failure here is swallowed,
    ''' leaving the buttons without icons and the form still usable.
    ''' </summary>
    Public Overridable Sub LoadImage()
        Try
            tlbElabora.GlyphPath = oApp.ChildImageDir & "\elabora.png"
            tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.png"
            tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.png"
            tlbStampa.GlyphPath = oApp.ChildImageDir & "\print.png"
            tlbStampavideo.GlyphPath = oApp.ChildImageDir & "\prnscreen.png"
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Clears existing bindings before binding again. This method runs after every reload, so
    ''' without the clear, bindings from earlier loads would pile up.
    ''' </summary>
    Public Overridable Sub Bindcontrols()
        Try
            NTSFormClearDataBinding(Me)
            dcMoca.DataSource = dsMoca.Tables("MOVHHCONF")
            grConferimenti.DataSource = dcMoca
            NTSFormAddDataBinding(dcMoca, Me)
        Catch e As System.Exception
            CLN__STD.GestErr(e, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Called from FormClosing with bAllowCancel True. Returning False cancels the close. Here it
    ''' returns True, so closing goes ahead unless an override says otherwise.
    ''' </summary>
    Public Overridable Function Salva(ByVal nStampa As Integer, ByVal bAllowCancel As Boolean) As Boolean
        Return True
    End Function

    Public Overridable Sub SetStato(ByVal nStato As Integer, ByVal bRicaricaGctlInStato1 As Boolean)

    End Sub

    ''' <summary>
    ''' TipoEvento may carry several pipe-separated tokens. Each token is matched on its first 10
    ''' characters, for example "AGGRIGLIA:". The first loop runs for every event. The second runs
    ''' only when IsMyThrowRemoteEvent is true, after the base handler.
    ''' </summary>
    Public Overrides Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As SytaVan.NTSEventArgs)
        Dim oArgs() As String
        Dim i As Integer = 0
        Dim nKey As Integer = 0
        Dim sSub As String = ""
        Dim oDelegate As CLE__CLDP = Nothing

        If e.TipoEvento.Trim.Length >= 10 Then
            oArgs = e.TipoEvento.Split("|"c)
            For i = 0 To oArgs.Length - 1
                Select Case oArgs(i).Substring(0, 10)
                    Case "AGGBILANC:"
                    Case Else
                        'non mi interessa l'evento
                End Select
            Next
        End If

        If Not IsMyThrowRemoteEvent() Then Exit Sub

        MyBase.GestisciEventiEntity(sender, e)

        Try
            ' A whole event string shorter than 10 characters holds no recognised token and is
            ' ignored.
            If e.TipoEvento.Trim.Length < 10 Then Exit Sub
            oArgs = e.TipoEvento.Split("|"c)
            For i = 0 To oArgs.Length - 1
                Select Case oArgs(i).Substring(0, 10)
                    Case "AGGRIGLIA:"
                    Case "AGGBILANC:"
                    Case Else
                        'non mi interessa l'evento
                End Select
            Next
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Function RipristinaConferimento() As Boolean
        Dim bRet As Boolean = True

        Return bRet
    End Function

    Public Overridable Function Ripristina() As Boolean
        Dim bRet As Boolean = True

        Return bRet
    End Function

    ''' <summary>
    ''' Asks for a lot number and builds one selection formula. It then runs the detail report and
    ''' the summary report in turn, both with that formula. nDestin is 1 from the print button and 0
    ''' from the screen button.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        Dim oRepo As Object
        Dim nPrint As Integer = 0
        Dim sFilterFormula As String = ""

        Try
            Dim i As Integer
            Dim sFiltroPartita As String
            sFiltroPartita = oApp.InputBoxNew("Inserire il numero di partita (0 = tutti i movimenti)", "0", "N", False)
            ' A non-numeric answer falls back to "0", which means no lot filter.
            If Not IsNumeric(sFiltroPartita) Then sFiltroPartita = "0"
            ' Limits the reports to production documents of type Z, with operation PIGI, SFEC or
            ' SVIN, a non-zero lot and the year in edAnnodoc. For example, an answer of 12 appends
            ' " AND {testmag.tm_numpar} = 12".
            sFilterFormula = "{testmag.tm_tipork} = 'Z' AND ({tabtpbf.tb_hhcodope} = 'PIGI' OR {tabtpbf.tb_hhcodope} = 'SFEC' OR {tabtpbf.tb_hhcodope} = 'SVIN') AND {testmag.tm_numpar} <> 0 AND {testmag.tm_anno} = " & edAnnodoc.Text
            If sFiltroPartita <> "0" Then
                sFilterFormula = sFilterFormula & " AND {testmag.tm_numpar} = " & sFiltroPartita
            End If

            oRepo = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15MOCA", "Reports1", " ", 0, nDestin, "BSVIMCAN.RPT", False, "Movimenti di cantina", False)
            ' A Nothing result ends the method, so if the first report cannot start, the summary
            ' report is not run either.
            If oRepo Is Nothing Then Exit Sub
            ' Each column of oRepo is one report job. Row 0 holds the job handle and row 2 holds
            ' its stored formula, which is merged with sFilterFormula.
            For i = LBound(oRepo, 2) To UBound(oRepo, 2)
                nPrint = oMenu.PESetSelectionFormula(NTSCInt(CType(oRepo, Array).GetValue(0, i)), CrpeResolveFormula(Me, CStr(CType(oRepo, Array).GetValue(2, i)), sFilterFormula))
                nPrint = oMenu.ReportPEVai(NTSCInt(CType(oRepo, Array).GetValue(0, i)))
            Next

            oRepo = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15MOCA", "Reports2", " ", 0, nDestin, "BSVIMCAR.RPT", False, "Movimenti di cantina riepilogo", False)
            If oRepo Is Nothing Then Exit Sub
            For i = LBound(oRepo, 2) To UBound(oRepo, 2)
                nPrint = oMenu.PESetSelectionFormula(NTSCInt(CType(oRepo, Array).GetValue(0, i)), CrpeResolveFormula(Me, CStr(CType(oRepo, Array).GetValue(2, i)), sFilterFormula))
                nPrint = oMenu.ReportPEVai(NTSCInt(CType(oRepo, Array).GetValue(0, i)))
            Next
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs InitControls, then loads the company data and closes the form if that fails. It then
    ''' fills the defaults from the first company row and shows the next free number for both
    ''' document series.
    ''' </summary>
    Public Overridable Sub FRM15MOCA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.InitControls()
            If Not oCleMoca.LeggiDatiDitta(Me.DittaCorrente) Then Me.Close() : Exit Sub
            oCleMoca.LeggiRegistro()
            If oCleMoca.dttAnaz.Rows.Count > 0 Then
                ' tb_escomp seeds both the delivery year and the document year, so both filters
                ' start on the same year.
                edAnnoconf.Text = oCleMoca.dttAnaz.Rows(0).Item("tb_escomp").ToString()
                edCentro.Text = "0"
                edDatareg.Text = Today.ToShortDateString
                edCodart.Text = ""
                edAnnodoc.Text = oCleMoca.dttAnaz.Rows(0).Item("tb_escomp").ToString()
                edSeriedoc.Text = oCleMoca.PDB_SerieDocMagazzino
                ' The intake numbering uses the entity's configured document type. The production
                ' numbering below always uses type Z, the same type the report filter in Stampa
                ' selects.
                edNumdoc.Text = oCleMoca.TrovaNumdoc(oCleMoca.PDB_TipoDocCaricoUVA, NTSCInt(edAnnodoc.Text), edSeriedoc.Text).ToString
                edSerieDocProduzione.Text = oCleMoca.PDB_SerieDocProduzione
                edNumdocProduzione.Text = oCleMoca.TrovaNumdoc("Z", NTSCInt(edAnnodoc.Text), edSerieDocProduzione.Text).ToString
            End If
            NtsLabel1.Text = String.Format("Carico UVA ({0})", oCleMoca.PDB_TipoDocCaricoUVA)
            SetStato(0, False)
        Catch e1 As System.Exception
            CLN__STD.GestErr(e1, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Closing is cancelled only when Salva returns False.
    ''' </summary>
    Public Overridable Sub FRM15MOCA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not Salva(0, True) Then
                e.Cancel = True
            End If
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15MOCA_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            dcMoca.Dispose()
            If dsMoca IsNot Nothing Then dsMoca.Dispose()
        Catch
        End Try
    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Simulates the F1 key so the standard help handling responds as if the user had pressed
        ' it.
        SendKeys.SendWait("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Me.Close()
    End Sub

    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            Me.Stampa(1)
        Catch ex As System.Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampavideo.ItemClick
        Try
            Me.Stampa(0)
        Catch ex As System.Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Generates the documents for the selected deliveries. It needs at least one row with
    ''' tt_selezionato = 'S' and a non-zero starting number for both series. When sender is Nothing,
    ''' the confirmation prompt is skipped and the answer is treated as Yes.
    ''' </summary>
    Private Sub tlbElabora_ItemClick(sender As Object, e As ItemClickEventArgs) Handles tlbElabora.ItemClick
        Dim Risposta As System.Windows.Forms.DialogResult

        Try
            ' Commits any pending edit in the focused control, so the latest checkbox change is
            ' seen by the Select below.
            ValidaLastControl()

            If dsMoca IsNot Nothing AndAlso dsMoca.Tables("MOVHHCONF").Select("tt_selezionato = 'S'").Length > 0 Then

                If NTSCInt(edNumdoc.Text) <> 0 AndAlso NTSCInt(edNumdocProduzione.Text) <> 0 Then

                    If sender Is Nothing Then
                        Risposta = System.Windows.Forms.DialogResult.Yes
                    Else
                        Risposta = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128161218583108793, "Procedere con la generazione dei documenti di vinificazione?"))
                    End If

                    If System.Windows.Forms.DialogResult.Yes = Risposta Then
                        Me.Cursor = Cursors.WaitCursor
                        oCleMoca.GeneraDocumenti(NTSCInt(edAnnodoc.Text), edSeriedoc.Text, NTSCInt(edNumdoc.Text), NTSCDate(edDatareg.Text), NTSCInt(edAnnoconf.Text), NTSCShort(edCentro.Text), edSerieDocProduzione.Text, NTSCInt(edNumdocProduzione.Text))
                        Me.Cursor = Cursors.Default
                        oApp.MsgBoxInfo(oApp.Tr(Me, 128244729072214324, "Elaborazione completata. Generati |" & oCleMoca.nDocGenerati.ToString & "| documenti."))
                        ' Generation uses up numbers, so both next numbers are read again before
                        ' the screen can be used for another run.
                        edNumdoc.Text = oCleMoca.TrovaNumdoc(oCleMoca.PDB_TipoDocCaricoUVA, NTSCInt(edAnnodoc.Text), edSeriedoc.Text).ToString
                        edNumdocProduzione.Text = oCleMoca.TrovaNumdoc("Z", NTSCInt(edAnnodoc.Text), edSerieDocProduzione.Text).ToString
                        ' Reloads with year 0, centre 0 and an empty grape code, then rebinds so
                        ' the grid reflects the state after generation.
                        oCleMoca.SelezionaConferimenti(0, 0, "", dsMoca)
                        Me.Bindcontrols()
                    End If

                Else
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128776118412861000, "Il primo numero documento da generare non può essere 0. Verificare che la numerazione sia inizializzata."))
                End If

            Else
                oApp.MsgBoxInfo(oApp.Tr(Me, 128776118412861000, "Non ci sono movimenti da elaborare."))
            End If

        Catch ex As System.Exception
            ' Restores the cursor here because an exception thrown by GeneraDocumenti skips the
            ' reset after it.
            Me.Cursor = Cursors.Default
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Loads deliveries matching the header filters into dsMoca and rebinds the grid.
    ''' </summary>
    Private Sub cmdSeleziona_Click(sender As Object, e As EventArgs) Handles cmdSeleziona.Click
        Try
            If oCleMoca Is Nothing Then Exit Sub
            oCleMoca.SelezionaConferimenti(NTSCInt(edAnnoconf.Text), NTSCShort(edCentro.Text), edCodart.Text, dsMoca)
            Me.Bindcontrols()
        Catch ex As System.Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' A new document year changes the numbering of both series, so both next numbers are
    ''' recomputed.
    ''' </summary>
    Public Overridable Sub edAnnodoc_ValidatedAndChanged(sender As Object, e As EventArgs) Handles edAnnodoc.ValidatedAndChanged
        Try
            If oCleMoca Is Nothing Then Exit Sub
            edNumdoc.Text = oCleMoca.TrovaNumdoc(oCleMoca.PDB_TipoDocCaricoUVA, NTSCInt(edAnnodoc.Text), edSeriedoc.Text).ToString
            edNumdocProduzione.Text = oCleMoca.TrovaNumdoc("Z", NTSCInt(edAnnodoc.Text), edSerieDocProduzione.Text).ToString
        Catch ex As System.Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub edSeriedoc_ValidatedAndChanged(sender As Object, e As EventArgs) Handles edSeriedoc.ValidatedAndChanged
        Try
            If oCleMoca Is Nothing Then Exit Sub
            ' Uppercases the series before the lookup, so "a" and "A" find the same numbering.
            ' Only the intake number depends on this series.
            edSeriedoc.Text = edSeriedoc.Text.ToUpper
            edNumdoc.Text = oCleMoca.TrovaNumdoc(oCleMoca.PDB_TipoDocCaricoUVA, NTSCInt(edAnnodoc.Text), edSeriedoc.Text).ToString
        Catch ex As System.Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub edSeriedocProduzione_ValidatedAndChanged(sender As Object, e As EventArgs) Handles edSerieDocProduzione.ValidatedAndChanged
        Try
            If oCleMoca Is Nothing Then Exit Sub
            ' Uppercased for the same reason. Only the production number depends on this series.
            edSerieDocProduzione.Text = edSerieDocProduzione.Text.ToUpper
            edNumdocProduzione.Text = oCleMoca.TrovaNumdoc("Z", NTSCInt(edAnnodoc.Text), edSerieDocProduzione.Text).ToString
        Catch ex As System.Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on Validating. If the entity rejects the centre, the error is shown, the code resets to
    ''' 0 and its description is cleared. Otherwise the description returned by the entity is
    ''' displayed.
    ''' </summary>
    Private Sub edCentro_Validated(sender As Object, e As EventArgs) Handles edCentro.Validating
        Dim sDescr As String = ""
        Dim sErrore As String = ""
        Try
            If oCleMoca Is Nothing Then Exit Sub
            If Not oCleMoca.edCentro_Validated(NTSCInt(edCentro.Text), sDescr, sErrore) Then
                oApp.MsgBoxErr(sErrore)
                edCentro.Text = "0"
                xxCentro.Text = ""
            Else
                xxCentro.Text = sDescr
            End If
        Catch ex As System.Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub
    Private Sub edCodart_Validated(sender As Object, e As EventArgs) Handles edCodart.Validating
        Dim sDescr As String = ""
        Dim sErrore As String = ""
        Try
            If oCleMoca Is Nothing Then Exit Sub
            ' The code is uppercased before validation, and a rejected code is emptied along with
            ' its description.
            edCodart.Text = edCodart.Text.ToUpper
            If Not oCleMoca.edCodart_Validated(edCodart.Text, sDescr, sErrore) Then
                oApp.MsgBoxErr(sErrore)
                edCodart.Text = ""
                xxCodart.Text = ""
            Else
                xxCodart.Text = sDescr
            End If
        Catch ex As System.Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub
End Class
