' Provides a print form for deposit-container ("vuoti") movements. Init runs first: it wires the
' menu and application objects, builds the designer layout and loads the CLE15RVUO entity. The
' Load handler then sets up the controls, fills default ranges and reserves a TTHHSTVUO instance
' id in oCleRvuo.lIITT. The entity's lookups validate the account and article range fields. Stampa
' turns the chosen print type into a report selection formula, either over MOVHHVUO directly or
' over temporary TTHHSTVUO/TTHHSTVUOR rows that the entity fills and tags with that instance id.
' FormClosed releases the id.
Imports System.Windows.Forms
Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLE__ERRS
Imports SytaVan.CLE__EVNT
Imports SytaVan.CLE__MENU
Imports SytaVan.CLE__LOGS
Imports SytaVan.CLE__STMP
Imports SytaVan.CLE__TABS
Imports SytaVan.STP__SPRC
Imports SytaVan.CLE15RVUO
Imports SytaVan.LIB15RVUO


Partial Public Class FRM15RVUO
    Inherits FRM__CHIL
    ''' <summary>
    ''' The read-only Moduli properties below return these backing values unchanged.
    ''' </summary>
    Private Moduli_P As Int32 = 512 'Moduli gestione minima 
    Private ModuliExt_P As Int32 = 0 'Moduli gestione minima 
    Private ModuliSup_P As Int32 = 0 'Moduli gestione minima 
    Private ModuliSupExt_P As Int32 = 0 'Moduli gestione minima 
    Private ModuliPtn_P As Int32 = 0 'Moduli gestione minima 
    Private ModuliPtnExt_P As Int32 = 0 'Moduli gestione minima 
    ''' <summary>
    ''' Entity created in Init. Every validation, temporary-table fill and unlock call goes through
    ''' it, so handlers must not run before Init has succeeded.
    ''' </summary>
    Public oCleRvuo As CLE15RVUO
    Public oCallParams As CLE__CLDP

    Public dsNufo As DataSet
    Public dcNufo As New BindingSource
    ''RIPRISTINO CAMPI CHIAVE

    Public lInstID As Int32 = -1

    ''CAMPI MULTIAZIENDA
    Public Const bsDbAzienda As Boolean = False

    ''' <summary>
    ''' Returns Moduli_P, which starts at 512. The other Moduli properties return their own backing
    ''' fields, which start at 0.
    ''' </summary>
    Public ReadOnly Property Moduli() As Int32
        Get
            Moduli = Moduli_P
        End Get
    End Property

    Public ReadOnly Property ModuliExt() As Int32
        Get
            ModuliExt = ModuliExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliSup() As Int32
        Get
            ModuliSup = ModuliSup_P
        End Get
    End Property

    Public ReadOnly Property ModuliSupExt() As Int32
        Get
            ModuliSupExt = ModuliSupExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtn() As Int32
        Get
            ModuliPtn = ModuliPtn_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtnExt() As Int32
        Get
            ModuliPtnExt = ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' Depends on Init having already set oMenu, oApp and oCleRvuo. The defaults span the whole
    ''' range: accounts 0 to 999999999, article codes from empty to eighteen 'z', and an end date in
    ''' 2099. A print run without edits therefore selects everything from today onward.
    ''' </summary>
    Public Overridable Sub FRM15RVUO_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        Try
            Call InitControls()

            Me.edDatini.Text = Today.ToString
            Me.edDatfin.Text = "31/12/2099"

            Me.edDaConto.Text = "0"
            Me.xxDaConto.Text = ""
            Me.edAConto.Text = "999999999"
            Me.xxAConto.Text = ""

            Me.edDaCodart.Text = ""
            Me.xxDaCodart.Text = ""
            Me.edACodart.Text = "z".PadRight(18, "z"c)
            Me.xxACodart.Text = ""

            Me.opStampa0.Checked = True

            ' Applied after the defaults and InitControls, so the role settings see fully
            ' configured controls.
            Call GctlSetRoules()

            ' Reserves the instance id that Stampa uses to tag and filter temporary rows.
            ' FormClosed releases it.
            oCleRvuo.lIITT = oMenu.GetTblInstId("TTHHSTVUO", False)

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Releases the instance id in both temporary tables. Stampa case 3 tags rows in both with the
    ''' same lIITT. Any exception is swallowed so that cleanup errors never block closing.
    ''' </summary>
    Public Overridable Sub FRM15RVUO_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Try
            oMenu.ResetTblInstId("TTHHSTVUO", False, oCleRvuo.lIITT)
            oMenu.ResetTblInstId("TTHHSTVUOR", False, oCleRvuo.lIITT)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' SelectedIndex 3 is the fourth row ("Registro") of the table built in InitControls. Only that
    ''' report distinguishes a proof print from a definitive print, so the option buttons are
    ''' enabled only there.
    ''' </summary>
    Private Sub cbTipoStampa_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbTipoStampa.SelectedIndexChanged
        If Me.cbTipoStampa.SelectedIndex = 3 Then
            Me.opStampa0.Enabled = True
            Me.opStampa1.Enabled = True
        Else
            Me.opStampa0.Enabled = False
            Me.opStampa1.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Runs on Validating, not Validated. The entity looks up the account and returns its
    ''' description through sTmpDesc. On failure the field falls back to 0, the default lower bound,
    ''' and the description is cleared.
    ''' </summary>
    Private Sub edDaConto_Validated(sender As Object, e As EventArgs) Handles edDaConto.Validating
        Dim sTmpDesc As String = ""
        Dim sErrorMsg As String = ""

        Try
            If oCleRvuo Is Nothing Then Exit Sub
            If oCleRvuo.edConto_Validated(NTSCInt(Me.edDaConto.Text), sTmpDesc, sErrorMsg) = False Then
                oApp.MsgBoxErr(sErrorMsg)
                Me.edDaConto.Text = "0"
                Me.xxDaConto.Text = ""
            Else
                Me.xxDaConto.Text = sTmpDesc
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Handles the upper account bound. The default "999999999" (nine 9s) is skipped without a
    ''' lookup because it is a range sentinel, not a real account. On a failed lookup the field is
    ''' reset to "0".
    ''' </summary>
    Private Sub eDaConto_Validated(sender As Object, e As EventArgs) Handles edAConto.Validating
        Dim sTmpDesc As String = ""
        Dim sErrorMsg As String = ""

        Try
            If oCleRvuo Is Nothing Then Exit Sub

            If Me.edAConto.Text = "9".PadRight(9, "9"c) Then
                Me.xxAConto.Text = ""
            Else
                If oCleRvuo.edConto_Validated(NTSCInt(Me.edAConto.Text), sTmpDesc, sErrorMsg) = False Then
                    oApp.MsgBoxErr(sErrorMsg)
                    Me.edAConto.Text = "0"
                    Me.xxAConto.Text = ""
                Else
                    Me.xxAConto.Text = sTmpDesc
                End If
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' The code is uppercased before the entity lookup so the stored text matches what was
    ''' validated. A failed lookup empties the field, which is the default lower bound.
    ''' </summary>
    Private Sub edDaCodart_Validated(sender As Object, e As EventArgs) Handles edDaCodart.Validating
        Dim sTmpDesc As String = ""
        Dim sErrorMsg As String = ""

        Try
            If oCleRvuo Is Nothing Then Exit Sub
            Me.edDaCodart.Text = Me.edDaCodart.Text.ToUpper
            If oCleRvuo.edCodart_Validated(Me.edDaCodart.Text, sTmpDesc, sErrorMsg) = False Then
                oApp.MsgBoxErr(sErrorMsg)
                Me.edDaCodart.Text = ""
                Me.xxDaCodart.Text = ""
            Else
                Me.xxDaCodart.Text = sTmpDesc
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' The sentinel check runs before uppercasing because the default bound is lowercase 'z'
    ''' repeated 18 times. Uppercasing first would turn it into 'Z's and send it to the lookup.
    ''' </summary>
    Private Sub eDaCodart_Validated(sender As Object, e As EventArgs) Handles edACodart.Validating
        Dim sTmpDesc As String = ""
        Dim sErrorMsg As String = ""

        Try
            If oCleRvuo Is Nothing Then Exit Sub

            If Me.edACodart.Text = "z".PadRight(18, "z"c) Then
                Me.xxACodart.Text = ""
            Else
                Me.edACodart.Text = Me.edACodart.Text.ToUpper
                If oCleRvuo.edCodart_Validated(Me.edACodart.Text, sTmpDesc, sErrorMsg) = False Then
                    oApp.MsgBoxErr(sErrorMsg)
                    Me.edACodart.Text = ""
                    Me.xxACodart.Text = ""
                Else
                    Me.xxACodart.Text = sTmpDesc
                End If
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False if the entity DLL cannot be instantiated (an error is shown) or if the
    ''' entity's own Init fails. In either case the form must not be used. An empty Ditta falls back
    ''' to oApp.Ditta.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        Dim sErrore As String = ""
        Dim ClassEntity As Object = Nothing

        oMenu = Menu
        oApp = oMenu.App

        oCallParams = Param
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = "" '''nel rispetto della compatibilità precedente
        InitializeComponent()

        ' Set after InitializeComponent so the designer size becomes the lower limit and the
        ' layout cannot be shrunk.
        Me.MinimumSize = New System.Drawing.Size(Me.Size.Width, Me.Size.Height)


        ''ISTANZIA ENTITY
        If NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15RVUO", "BE15RVUO", ClassEntity, sErrore, False, "", "") = False Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128589409211093750, "ERRORE in fase di creazione Entity:" + vbCrLf + "|" + sErrore + "|"))
            Return False
        Else
            oCleRvuo = CType(ClassEntity, CLE15RVUO)

            ' Attached before the entity's Init call, so events the entity raises from then on
            ' reach GestisciEventiEntity.
            AddHandler oCleRvuo.RemoteEvent, AddressOf GestisciEventiEntity

            If oCleRvuo.Init(oApp, Me.NTSScript, oMenu.oCleComm, "TABANAZ", False, "", "") = False Then Return False

        End If


        Return True
    End Function

    ''' <summary>
    ''' The control setup is wrapped between the two InitControlsBeginEndInit calls. The print type
    ''' combo is bound to a code/description table, and Stampa relies on its row order by index.
    ''' </summary>
    Public Overridable Sub InitControls()
        InitControlsBeginEndInit(Me, False)
        Dim oDtb As Data.DataTable
        Try

            ' Icon assignment has its own empty Catch, so a missing image leaves the toolbar
            ' without glyphs but does not stop the rest of the setup.
            Try
                '''Set icone sulla toolbar
                Me.tlbStrumenti.GlyphPath = String.Concat(oApp.ChildImageDir, "\options.png")
                Me.tlbStampa.GlyphPath = String.Concat(oApp.ChildImageDir, "\print.png")
                Me.tlbStampaVideo.GlyphPath = String.Concat(oApp.ChildImageDir, "\prnscreen.png")
                Me.tlbElabora.GlyphPath = String.Concat(oApp.ChildImageDir, "\elabora.png")
                Me.tlbElabora.Visible = False
                Me.tlbGuida.GlyphPath = String.Concat(oApp.ChildImageDir, "\help.png")
                Me.tlbEsci.GlyphPath = String.Concat(oApp.ChildImageDir, "\exit.png")


            Catch ex As Exception

            End Try

            oDtb = New Data.DataTable
            oDtb.Columns.Add("cod", GetType(String))
            oDtb.Columns.Add("val", GetType(String))
            oDtb.Rows.Add(New Object() {"1", "Vuoti"})
            oDtb.Rows.Add(New Object() {"2", "Riepilogo"})
            oDtb.Rows.Add(New Object() {"3", "Totale"})
            oDtb.Rows.Add(New Object() {"4", "Registro"})

            Me.opStampa0.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580312500, "Stampa prova"), "S")
            Me.opStampa1.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580312500, "Stampa definitiva"), "S")

            Me.edDatini.NTSSetParam(oMenu, oApp.Tr(Me, 128644905942858714, "Dalla data"), False)
            Me.edDatfin.NTSSetParam(oMenu, oApp.Tr(Me, 128644905943171696, "alla data"), False)

            Me.edDaConto.NTSSetParamTabe(oMenu, "Codice conto", NTSPreDef.CodConto)
            Me.edAConto.NTSSetParamTabe(oMenu, "Codice conto", NTSPreDef.CodConto)

            Me.edDaCodart.NTSSetParamTabe(oMenu, "Codice articolo", NTSPreDef.CodArt, True)
            Me.edACodart.NTSSetParamTabe(oMenu, "Codice articolo", NTSPreDef.CodArt, True)

            Me.cbTipoStampa.DataSource = oDtb
            Me.cbTipoStampa.ValueMember = "cod"
            Me.cbTipoStampa.DisplayMember = "val"
            ' Starts on "Vuoti" (index 0). The SelectedIndexChanged handler therefore disables the
            ' proof/definitive options until "Registro" is chosen.
            Me.cbTipoStampa.SelectedIndex = 0

            ' Runs after the standard setup, so script code sees and can alter the configured
            ' controls.
            Call NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
        InitControlsBeginEndInit(Me, True)

    End Sub


    Public Overridable Sub Bindcontrols()
        Try
            Call NTSFormClearDataBinding(Me)
            Call NTSFormAddDataBinding(dcNufo, Me)

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Sends F1 to the form, so help is handled by the standard key handling rather than called
    ''' directly.
    ''' </summary>
    Public Overridable Sub tlbGuida_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        System.Windows.Forms.SendKeys.SendWait("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            Me.Close()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbStampa_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try

            ' Destination 1 is passed here and 0 by tlbStampaVideo. ReportPEInit receives it as
            ' the output target.
            Call Stampa(1)

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            Call Stampa(0)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbImpostaStampante_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        Try
            oMenu.ReportImposta(Me)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbSbloccaMovimenti_ItemClick(sender As Object, e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSbloccaMovimenti.ItemClick
        Try
            Call SbloccaMovimenti()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub


    ''' <summary>
    ''' Asks for a start date and rejects any text IsDate does not accept. It then asks for
    ''' confirmation with No as the default, and only then calls the entity for oApp.Ditta. The
    ''' success message reminds the user that progressive totals are not adjusted by this call.
    ''' </summary>
    Public Overridable Sub SbloccaMovimenti()
        Dim oInpBox As InputBoxNew
        Dim sRisposta As String
        Dim dDaData As Date
        Dim dnRis As DialogResult

        oInpBox = New InputBoxNew

        sRisposta = oInpBox.InputBoxNew("Inserire la data iniziale per lo sblocco dei movimenti", "Ripristino movimenti", "", "D", False, False)

        If IsDate(sRisposta) = True Then
            dDaData = CDate(sRisposta)

            dnRis = oApp.MsgBoxInfoYesNo_DefNo("Sbloccare i movimenti già stampati in definitiva dal " & dDaData.ToShortDateString)

            If dnRis = DialogResult.Yes Then
                If oCleRvuo.SbloccaMovimenti(oApp.Ditta, dDaData) = True Then
                    oApp.MsgBoxInfo("Movimenti ripristinati. Ricordarsi di correggere manualmente i progressivi.")
                End If
            End If

        Else
            oApp.MsgBoxErr("La stringa inserita non è una data valida.")
        End If

    End Sub

    ''' <summary>
    ''' The selection formula is built as a string. Account bounds are concatenated as raw numbers,
    ''' while dates and article codes go through ConvDataRpt/ConvStrRpt. With the default ranges,
    ''' case 0 yields "...{MOVHHVUO.mvv_conto} &gt;=0 AND {MOVHHVUO.mvv_conto} &lt;=999999999...".
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Int32)
        Dim aFormXFld As Object
        Dim lRet As Int32 = 0
        Dim index As Int32 = 0
        Dim sSort As String = ""
        Dim sFields As String = ""
        Dim sSource As String = ""
        Dim sTitle As String = ""
        Dim sFiltro As String = ""
        Dim sTmpDal As String = ""
        Dim sTmpAl As String = ""
        Dim sProvaDef As String = ""

        Try

            ' Validates the focused field first, so an edit not yet left is checked (and possibly
            ' reset) before its text goes into the filter.
            Call ValidaLastControl()
            sSort = " "
            lbStatus.Text = ""
            sFiltro = ""

            Select Case cbTipoStampa.SelectedIndex


                Case 0

                    sFields = "Reports3"
                    sSource = "bs15vuoc.rpt"
                    sProvaDef = "PROVA"
                    sTitle = "Stampa/Visualizzazione vuoti per conto"

                    sFiltro = "{MOVHHVUO.codditt} = " & CStrSQL(oApp.Ditta) & " AND {MOVHHVUO.mvv_datdoc} >= " & ConvDataRpt(Me.edDatini.Text) & " AND {MOVHHVUO.mvv_datdoc} <= " & ConvDataRpt(Me.edDatfin.Text) & " AND {MOVHHVUO.mvv_conto} >=" & Me.edDaConto.Text & " AND {MOVHHVUO.mvv_conto} <=" & Me.edAConto.Text & " AND {MOVHHVUO.mvv_codart} >=" & ConvStrRpt(Me.edDaCodart.Text) & " AND {MOVHHVUO.mvv_codart} <= " & ConvStrRpt(Me.edACodart.Text)

                ' Summary report: clears this instance's TTHHSTVUO rows and has the entity refill
                ' them for the current ranges. The report then filters only by company and
                ' instance id.
                Case 1

                    oMenu.ResetTblInstId("TTHHSTVUO", False, oCleRvuo.lIITT)
                    oCleRvuo.InserDatiTTHH1("R", NTSCDate(Me.edDatini.Text), NTSCDate(Me.edDatfin.Text), NTSCInt(Me.edDaConto.Text), NTSCInt(Me.edAConto.Text), Me.edDaCodart.Text, Me.edACodart.Text)

                    sFields = "Reports4"
                    sSource = "bs15vuor.rpt"
                    sProvaDef = "PROVA"
                    sTitle = "Stampa/Visualizzazione riepilogo vuoti"
                    sFiltro = "{TTHHSTVUO.codditt} = " & CStrSQL(oApp.Ditta) & " AND {TTHHSTVUO.instid}=" & oCleRvuo.lIITT


                Case 2
                    sFields = "Reports5"
                    sSource = "bs15vuot.rpt"
                    sProvaDef = "PROVA"
                    sTitle = "Stampa/Visualizzazione totale vuoti"

                    sFiltro = "{MOVHHVUO.codditt} = " & CStrSQL(oApp.Ditta) & " AND {MOVHHVUO.mvv_datdoc} >= " & ConvDataRpt(Me.edDatini.Text) & " AND {MOVHHVUO.mvv_datdoc} <= " & ConvDataRpt(Me.edDatfin.Text) & " AND {MOVHHVUO.mvv_conto} >=" & Me.edDaConto.Text & " AND {MOVHHVUO.mvv_conto} <=" & Me.edAConto.Text & " AND {MOVHHVUO.mvv_codart} >=" & ConvStrRpt(Me.edDaCodart.Text) & " AND {MOVHHVUO.mvv_codart} <= " & ConvStrRpt(Me.edACodart.Text)

                ' Register report: the option buttons decide between PROVA and DEF (a proof print
                ' and a definitive print). Both temporary tables are cleared before InserDatiTTHH0
                ' refills them. Only the date range is passed to the fill; the account and article
                ' ranges are not.
                Case 3

                    sFields = "Reports1"
                    sSource = "bsvirevu.rpt"
                    If Me.opStampa0.Checked = True Then
                        sProvaDef = "PROVA"
                    End If
                    If Me.opStampa1.Checked = True Then
                        sProvaDef = "DEF"
                    End If

                    sTitle = "Stampa/Visualizzazione Registro Cauzioni"
                    lbStatus.Text = "Elaborazione in corso ...."
                    ' Repaints the status label before the fill call runs.
                    System.Windows.Forms.Application.DoEvents()
                    oMenu.ResetTblInstId("TTHHSTVUO", False, oCleRvuo.lIITT)
                    oMenu.ResetTblInstId("TTHHSTVUOR", False, oCleRvuo.lIITT)
                    oCleRvuo.InserDatiTTHH0(sProvaDef, Me.edDatini.Text, Me.edDatfin.Text)

                    sFiltro = "{TTHHSTVUO.codditt} = " & CStrSQL(oApp.Ditta) & " AND {TTHHSTVUO.instid}=" & oCleRvuo.lIITT

            End Select

            lbStatus.Text = "Stampa in corso ...."
            System.Windows.Forms.Application.DoEvents()

            ' Returns a two-dimensional array, or Nothing if the report cannot be prepared. Each
            ' column from index 1 describes one print job.
            aFormXFld = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15RVUO", sFields, " ", 0, nDestin, sSource, False, sTitle, False)

            If aFormXFld Is Nothing Then Exit Sub

            ' For each job, row 0 holds the job handle and row 2 holds a selection formula
            ' template that CrpeResolveFormula merges with sFiltro. The date range, company and
            ' PROVA/DEF formulas are set before ReportPEVai runs the job.
            For index = 1 To UBound(aFormXFld, 2)
                lRet = oMenu.PESetSelectionFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), CrpeResolveFormula(Me, CType(aFormXFld, Array).GetValue(2, index), sFiltro))
                lRet = oMenu.PESetFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), "DADATA", CStrSQL(edDatini.Text))
                lRet = oMenu.PESetFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), "ADATA", CStrSQL(edDatfin.Text))
                lRet = oMenu.PESetFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), "DESAZ", CStrSQL(UCase(oApp.Ditta)))
                lRet = oMenu.PESetFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), "PROVADEF", ConvStrRpt(sProvaDef))

                lRet = oMenu.ReportPEVai(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)))
            Next index
            ' The register needs a second report over TTHHSTVUOR, which the same InserDatiTTHH0
            ' call filled. It is prepared and run with the same formulas after the first report.
            If Me.cbTipoStampa.SelectedIndex = 3 Then
                sFields = "Reports2"
                sSource = "bsvirevr.rpt"
                sFiltro = ""
                aFormXFld = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15RVUO", sFields, " ", 0, nDestin, sSource, False, "Stampa/Visualizzazione Registro Cauzioni", False)

                If aFormXFld Is Nothing Then Exit Sub

                sFiltro = "{TTHHSTVUOR.codditt} = " & CStrSQL(oApp.Ditta) & " AND {TTHHSTVUOR.instid}=" & oCleRvuo.lIITT

                For index = 1 To UBound(aFormXFld, 2)
                    lRet = oMenu.PESetSelectionFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), CrpeResolveFormula(Me, CType(aFormXFld, Array).GetValue(2, index), sFiltro))
                    lRet = oMenu.PESetFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), "DADATA", CStrSQL(edDatini.Text))
                    lRet = oMenu.PESetFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), "ADATA", CStrSQL(edDatfin.Text))
                    lRet = oMenu.PESetFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), "DESAZ", CStrSQL(UCase(oApp.Ditta)))
                    lRet = oMenu.PESetFormula(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)), "PROVADEF", ConvStrRpt(sProvaDef))

                    lRet = oMenu.ReportPEVai(NTSCInt(CType(aFormXFld, Array).GetValue(0, index)))
                Next index
            End If

            ' Reached only when every report ran. An early exit on a Nothing array leaves the
            ' status text at "Stampa in corso".
            lbStatus.Text = "Pronto"
            System.Windows.Forms.Application.DoEvents()

        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try
    End Sub

End Class
