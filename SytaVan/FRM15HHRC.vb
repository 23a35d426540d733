' A child form that collects a date range, a warehouse code and a trial or final mode, has an
' entity object fill work tables from them, and prints up to two reports from those tables. Init
' must run before the form is shown: it builds the components and loads the entity that the Load
' handler, warehouse validation and printing all use. Load stores a table instance id on the
' entity; Stampa filters both reports by that id and then deletes the rows carrying it. A separate
' toolbar action asks for a date and has the entity unlock movements already printed in final mode
' from that date.
Imports BasePersUtility
Imports SytaVan.CLN__STD
Imports SytaVan.CLN_SQL
Imports SytaVan.CLE__APP

Public Class FRM15HHRC
    Inherits FRM__CHIL

    ''' <summary>
    ''' Backing fields for the read-only properties below; only Moduli_P starts non-zero, and
    ''' nothing in this class changes any of them.
    ''' </summary>
    Private Moduli_P As Integer = 512, ModuliExt_P As Integer = 0, ModuliSup_P As Integer = 0, ModuliSupExt_P As Integer = 0, _
                      ModuliPtn_P As Integer = 0, ModuliPtnExt_P As Integer = 0
    ''' <summary>
    ''' Shadows hides the base member of the same name, so code holding this form through a
    ''' FRM__CHIL reference reads the base value, not these fields.
    ''' </summary>
    Public Shadows ReadOnly Property Moduli() As Integer
        Get
            Moduli = Moduli_P
        End Get
    End Property
    Public Shadows ReadOnly Property ModuliExt() As Integer
        Get
            ModuliExt = ModuliExt_P
        End Get
    End Property
    Public Shadows ReadOnly Property ModuliSup() As Integer
        Get
            ModuliSup = ModuliSup_P
        End Get
    End Property
    Public Shadows ReadOnly Property ModuliSupExt() As Integer
        Get
            ModuliSupExt = ModuliSupExt_P
        End Get
    End Property
    Public Shadows ReadOnly Property ModuliPtn() As Integer
        Get
            ModuliPtn = ModuliPtn_P
        End Get
    End Property
    Public Shadows ReadOnly Property ModuliPtnExt() As Integer
        Get
            ModuliPtnExt = ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' Stays Nothing until Init creates the entity, which is why edmagaz_Validated checks it before
    ''' use.
    ''' </summary>
    Public Shadows oCleHhrc As CLE15HHRC ' Entity per gestione database
    Public Shadows oCallParams As CLE__CLDP

    Public dsNufo As DataSet
    ''' <summary>
    ''' The binding source that Bindcontrols attaches to the form's controls after clearing earlier
    ''' bindings.
    ''' </summary>
    Public dcNufo As New BindingSource
    Public lInstID As Integer = -1

    Public Const bsDbAzienda As Boolean = False

    ''' <summary>
    ''' InitControls runs first so the controls have their parameters before default values are
    ''' written into them, and GctlSetRoules runs last, after those defaults are set.
    ''' </summary>
    Public Overridable Sub FRM15HHRC_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            InitControls()

            ' Today.ToString gives the date followed by a midnight time in the current culture's
            ' format, while the end date is fixed text in day/month/year order.
            edDatini.Text = Today.ToString
            edDatfin.Text = "31/12/2099"

            lbmagaz.Text = ""
            edmagaz.Text = "0"

            ' This instance id is what Stampa puts in both report selection formulas and what the
            ' cleanup in its Finally block deletes by.
            oCleHhrc.lIITTrevf = oMenu.GetTblInstId("TTHHSTMP")

            opStampa0.Checked = True
            ckMovimenti.Checked = True

            GctlSetRoules()
        Catch ex As Exception
            GestErr(ex, Me)
        End Try

    End Sub

    Public Overridable Sub FRM15HHRC_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try

        Catch exc As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns False after showing an error when the entity cannot be created; otherwise returns
    ''' the entity's own Init result. An empty Ditta falls back to the application's current
    ''' company.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        ' ------------------------------------------------------------
        ' ritorna True se la entity è pronta per l'uso
        ' ------------------------------------------------------------
        Dim bResult As Boolean
        Dim strError As String
        Dim TmpObj As Object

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
        ' Set after InitializeComponent, so the designed size becomes the smallest size the user
        ' can shrink the form to.
        Me.MinimumSize = Me.Size

        ' --- Creazione del bo+entity
        strError = ""
        bResult = NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHRC", "BE15HHRC", TmpObj, strError)
        If Not bResult Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128589409211093750, "ERRORE in fase di creazione Entity:" & vbCrLf & _
                                   "|" & strError & "|"))
            Init = False
        Else
            oCleHhrc = TmpObj
            ' The handler is attached before the entity's Init, so events raised during that call
            ' already reach the form.
            AddHandler oCleHhrc.RemoteEvent, AddressOf GestisciEventiEntity
            Init = oCleHhrc.Init(oApp, NTSScript, oMenu.oCleComm, "TABANAZ")
        End If

    End Function

    ''' <summary>
    ''' The begin/end init calls bracket all setup; because errors inside are caught, the closing
    ''' call still runs when a step fails.
    ''' </summary>
    Public Overridable Sub InitControls()
        Dim ctl As Control

        ctl = Me
        InitControlsBeginEndInit(ctl, False)
        Try
            Me.tlbElabora.Visible = False
            ' Image loading has its own empty handler, so a missing icon file leaves buttons
            ' without glyphs but does not stop the control parameters from being set.
            Try
                Me.tlbStrumenti.Glyph = System.Drawing.Bitmap.FromFile(oApp.ChildImageDir & "\options.png")
                Me.tlbStampa.Glyph = System.Drawing.Bitmap.FromFile(oApp.ChildImageDir & "\print.png")
                Me.tlbStampaVideo.Glyph = System.Drawing.Bitmap.FromFile(oApp.ChildImageDir & "\prnscreen.png")
                Me.tlbElabora.Glyph = System.Drawing.Bitmap.FromFile(oApp.ChildImageDir & "\elabora.png")
                Me.tlbGuida.Glyph = System.Drawing.Bitmap.FromFile(oApp.ChildImageDir & "\help.png")
                Me.tlbEsci.Glyph = System.Drawing.Bitmap.FromFile(oApp.ChildImageDir & "\exit.png")

            Catch exc As Exception
            End Try

            Call Me.opStampa0.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580312500, "Stampa prova"), "S")
            Call Me.opStampa1.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580312500, "Stampa definitiva"), "S")

            Call Me.ckRiepilogo.NTSSetParam(oMenu, oApp.Tr(Me, 128644905943641169, "Riepilogo"), "S", "N")
            Call Me.ckMovimenti.NTSSetParam(oMenu, oApp.Tr(Me, 128644905943641169, "Movimenti"), "S", "N")

            Call Me.edDatini.NTSSetParam(oMenu, oApp.Tr(Me, 128644905942858714, "Dalla data"), False)
            Call Me.edDatfin.NTSSetParam(oMenu, oApp.Tr(Me, 128644905943171696, "alla data"), False)

            Call Me.edmagaz.NTSSetParamTabe(oMenu, oApp.Tr(Me, 129055174762862258, "Magazzino"), 200)

            ' The script hook runs after all built-in setup, so anything it changes is not
            ' overwritten here.
            Call NTSScriptExec("InitControls", Me)
        Catch exc As Exception
            GestErr(exc, Me)
        End Try
        ctl = Me
        InitControlsBeginEndInit(ctl, True)

    End Sub

    Public Overridable Sub Bindcontrols()
        Try
            NTSFormClearDataBinding(Me)
            NTSFormAddDataBinding(dcNufo, Me)

        Catch exc As Exception
            GestErr(exc, Me)
        End Try

    End Sub

    Public Overridable Sub tlbGuida_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Sends an F1 keystroke to the focused window, so help comes from whatever F1 handling is
        ' active there.
        System.Windows.Forms.SendKeys.SendWait("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            Me.Close()

        Catch exc As Exception
            GestErr(exc, Me)
        End Try

    End Sub

    Public Overridable Sub tlbStampa_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            ' The printer button passes 1 and the preview button passes 0; the value only travels
            ' on to ReportPEInit as the destination.
            Stampa(1)
        Catch exc As Exception
            GestErr(exc, Me)
        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            Stampa(0)
        Catch exc As Exception
            GestErr(exc, Me)
        End Try

    End Sub

    Public Overridable Sub tlbImpostaStampante_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        Try
            oMenu.ReportImposta(Me)
        Catch exc As Exception
            GestErr(exc, Me)
        End Try
    End Sub

    Public Overridable Sub tlbSbloccaMovimenti_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSbloccaMovimenti.ItemClick
        Try
            SbloccaMovimenti()
        Catch exc As Exception
            GestErr(exc, Me)
        End Try
    End Sub

    ''' <summary>
    ''' Any text that is not a date only shows an error. The confirmation defaults to No, and when
    ''' the entity returns False no message is shown at all.
    ''' </summary>
    Overridable Sub SbloccaMovimenti()
        Dim strStringa As String, dData As DateTime
        Dim nResult As DialogResult

        strStringa = New InputBoxNew().InputBoxNew("Inserire la data iniziale per lo sblocco dei movimenti", "Ripristino movimenti", "", "D")
        If IsDate(strStringa) Then
            dData = CDate(strStringa)
            nResult = oApp.MsgBoxInfoYesNo_DefNo("Sbloccare i movimenti già stampati in definitiva dal " & dData.ToShortDateString)
            If nResult = DialogResult.Yes Then
                If oCleHhrc.SbloccaMovimenti(oApp.Ditta, dData) Then
                    oApp.MsgBoxInfo("Movimenti ripristinati. Ricordarsi di correggere manualmente i progressivi.")
                End If
            End If
        Else
            oApp.MsgBoxErr("La stringa inserita non è una data valida.")
        End If
    End Sub

    ''' <summary>
    ''' First the entity fills the work tables for the chosen mode, warehouse and dates, then each
    ''' checked report is opened and run against them.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        Dim lResult As Integer, sSql As String

        Dim nIndex As Integer = 0, strReport As String = "", nRows As Integer = 0, sReportKey As String = "", _
                MaskRpt As String = "", MaskPrd As String = "", Etichetta As String = "", DataA As String = "", sProvaDef As String = ""



        Dim objProgess As Object


        Try

            ' --- Valida l'ultimo controllo
            ValidaLastControl()

            lbStatus.Text = ""

            MaskRpt = " "
            lbStatus.Text = "Elaborazione in corso ...."
            ' DoEvents lets the status label repaint before the entity call blocks the UI thread.
            System.Windows.Forms.Application.DoEvents()

            ' The two option buttons are exclusive and Load checks the trial one, so normally one
            ' of these sets the mode passed both to the entity and to the PROVADEF formula.
            If opStampa0.Checked Then sProvaDef = "PROVA"
            If opStampa1.Checked Then sProvaDef = "DEF"

            ' The warehouse text goes through NTSCInt before the call, while both dates are passed
            ' as the raw text of the edit boxes.
            oCleHhrc.InserDatiTTHH0(sProvaDef, NTSCInt(edmagaz.Text), edDatini.Text, edDatfin.Text)

            lbStatus.Text = "Stampa in corso ...."
            System.Windows.Forms.Application.DoEvents()

            If ckMovimenti.Checked Then

                MaskPrd = "BSVIMMCR.RPT"
                sReportKey = "Reports1"
                sSql = ""
                ' When ReportPEInit returns Nothing the whole method exits, so the summary report
                ' is skipped too; the Finally block still clears the tables and resets the status.
                objProgess = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15HHRC", sReportKey, " ", 0, nDestin, MaskPrd, False, "Stampa Registro MCR")
                If objProgess Is Nothing Then Exit Sub

                ' Restricting to the entity's company and this run's instance id means, for an id
                ' of 7, only rows whose instid is 7 are printed.
                sSql = "{TTHHMMCR.codditt} = " & CStrSQL(oCleHhrc.strDittaCorrente) & " AND " & _
                    "{TTHHMMCR.instid}=" & oCleHhrc.lIITTrevf

                ' objProgess is a two-dimensional array read from index 1: row 0 holds the job
                ' handle and row 2 the formula text merged with sSql. The lResult values are not
                ' checked.
                For nIndex = 1 To UBound(objProgess, 2)
                    lResult = oMenu.PESetSelectionFormula(NTSCInt(objProgess(0, nIndex)), CrpeResolveFormula(Me, objProgess(2, nIndex), sSql))
                    lResult = oMenu.PESetFormula(NTSCInt(objProgess(0, nIndex)), "DADATA", CStrSQL(edDatini.Text))
                    lResult = oMenu.PESetFormula(NTSCInt(objProgess(0, nIndex)), "ADATA", CStrSQL(edDatfin.Text))
                    lResult = oMenu.PESetFormula(NTSCInt(objProgess(0, nIndex)), "DESAZ", CStrSQL(UCase(oApp.Ditta)))
                    lResult = oMenu.PESetFormula(NTSCInt(objProgess(0, nIndex)), "PROVADEF", ConvStrRpt(sProvaDef))

                    lResult = oMenu.ReportPEVai(NTSCInt(objProgess(0, nIndex)))
                Next nIndex

            End If


            ' Same sequence as the movements report but with the other work table and report key,
            ' so both reports can come out of one run.
            If ckRiepilogo.Checked Then

                MaskPrd = "BSVIRMCR.RPT"
                sReportKey = "Reports2"
                sSql = ""
                objProgess = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15HHRC", sReportKey, " ", 0, nDestin, MaskPrd, False, "Stampa Registro MCR")
                If objProgess Is Nothing Then Exit Sub

                sSql = "{TTHHRMCR.codditt} = " & CStrSQL(oCleHhrc.strDittaCorrente) & " AND " & _
                    "{TTHHRMCR.instid}=" & oCleHhrc.lIITTrevf

                For nIndex = 1 To UBound(objProgess, 2)
                    lResult = oMenu.PESetSelectionFormula(NTSCInt(objProgess(0, nIndex)), CrpeResolveFormula(Me, objProgess(2, nIndex), sSql))
                    lResult = oMenu.PESetFormula(NTSCInt(objProgess(0, nIndex)), "DADATA", CStrSQL(edDatini.Text))
                    lResult = oMenu.PESetFormula(NTSCInt(objProgess(0, nIndex)), "ADATA", CStrSQL(edDatfin.Text))
                    lResult = oMenu.PESetFormula(NTSCInt(objProgess(0, nIndex)), "DESAZ", CStrSQL(UCase(oApp.Ditta)))
                    lResult = oMenu.PESetFormula(NTSCInt(objProgess(0, nIndex)), "PROVADEF", ConvStrRpt(sProvaDef))

                    lResult = oMenu.ReportPEVai(NTSCInt(objProgess(0, nIndex)))
                Next nIndex


            End If

        Catch exc As Exception
            ' After the error is shown, the Finally block still runs, so the tables are cleared
            ' even when filling them failed.
            GestErr(exc, Me)
        Finally
            ' Both work tables are emptied after the reports have been sent, or when printing
            ' stops early, because the reports read from them.
            oCleHhrc.ResetTable("TTHHMMCR", "instid", oCleHhrc.lIITTrevf)
            oCleHhrc.ResetTable("TTHHRMCR", "instid", oCleHhrc.lIITTrevf)

            ' Reset here so the label returns to its idle text on every exit path.
            lbStatus.Text = "Pronto"
            System.Windows.Forms.Application.DoEvents()
        End Try

    End Sub

    Private Sub ckMovimenti_CheckedChanged(sender As Object, e As EventArgs) Handles ckMovimenti.CheckedChanged

    End Sub

    Private Sub ckRiepilogo_CheckedChanged(sender As Object, e As EventArgs) Handles ckRiepilogo.CheckedChanged

    End Sub

    Public Overridable Sub edmagaz_Validated(sender As Object, e As EventArgs) Handles edmagaz.Validated
        Dim strDescrizione As String = "", strMessage As String = ""

        Try
            ' Validazione 

            If oCleHhrc Is Nothing Then Return

            ' On rejection the message comes from the entity, and the field falls back to "0" with
            ' an empty description, the same state Load sets.
            If Not oCleHhrc.edMagaz_Validated(NTSCInt(edmagaz.Text), strDescrizione, strMessage) Then
                oApp.MsgBoxErr(strMessage)
                edmagaz.Text = "0"
                lbmagaz.Text = ""
            Else
                lbmagaz.Text = strDescrizione
            End If

        Catch exc As Exception
            GestErr(exc, Me)
        End Try
    End Sub

End Class
