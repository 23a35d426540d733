' Runs a child form for the share capital of members: the user gives a year, a range of member
' codes, a sub-account and a Euro/Kg value, and the form passes them to a CLE15CASO entity, which
' does the validation, the quota calculation and the history update. Init must run first, because
' it sets oMenu, oApp and the company, and it creates the entity and subscribes to its
' RemoteEvent. Load then sets up the controls and fills the default values. Validating handlers
' check each code through the entity and show its description. Toolbar buttons call ElaboraQuote,
' AggiornaStorico, Stampa and Stampa2, which rebuild their filters from the current field values
' each time.
Imports SytaVan.CLN__STD

Public Class FRM15CASO
    Inherits FRM__CHIL
    ''' <summary>
    ''' Read-only through Moduli; this class sets the value only here and never writes it later.
    ''' </summary>
    Private Moduli_P As Integer = 512 'Contiene i Moduli di abilitazione del Programma
    Public ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property

    ''' <summary>
    ''' Like Moduli_P, this field and the other Moduli* fields below are set only where they are
    ''' declared and are exposed only through read-only properties.
    ''' </summary>
    Private ModuliExt_P As Integer = 0      'Contiene i Moduli Riservati alle aziende Abilitate (no Utente) con gestione Database Esterno
    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property

    Private ModuliSup_P As Integer = 0      'Contiene i Moduli Riservati all'Utente SuperAdmin
    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property

    Private ModuliSupExt_P As Integer = 0    'Contiene i Moduli Riservati all'Utente SuperAdmin e Database Esterno
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    Private ModuliPtn_P As Integer = 0       'Contiene i Moduli Riservati a DB Master
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property

    Private ModuliPtnExt_P As Integer = 0       'Contiene i Moduli Riservati a DB Master
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

    'Dichiarazioni Automatiche in Testa al Programma Inizio -----

    Public oCleTabe As CLE15CASO        'Variabile di gestione Entita' Main 
    ''' <summary>
    ''' Holds the caller's parameters passed to Init; tlbZoom_ItemClick declares a local with the
    ''' same name, which hides this field inside that handler.
    ''' </summary>
    Public oCallParams As CLE__CLDP         'Parametri del programma chiamante.
    Public dsTabe As DataSet            'DataSet  Gestito dal programma
    ''' <summary>
    ''' Created together with the form and disposed in FormClosed together with dsTabe.
    ''' </summary>
    Public dcTabe As New BindingSource  'DataControl Gestito dal programma

    'Dichiarazioni Automatiche in Testa al Programma Fine  -----

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        ' oMenu must be set first, because oApp is read from it on the next line.
        oMenu = Menu                'Istanzia il menu
        oApp = oMenu.App            'Istanzia il CLE__APP e ne eredita le proprieta'
        oCallParams = Param         'Istanzia in oCallParams l'oggetto istanziato e valorizzato in fase d'accodamento

        ' An empty Ditta means the caller named no company, so the application's current company
        ' is used.
        If Ditta <> "" Then         'Ereditarieta' della codditt da chi apre.
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = ""

        InitializeComponent()
        ' Runs after InitializeComponent, so the designer size becomes the smallest size the user
        ' can shrink the form to.
        Me.MinimumSize = Me.Size

#Region " Standard Code "
        Dim szErrore As String = ""
        Dim oEnti As Object = Nothing

        ' Creates the entity from the BN15CASO/BE15CASO libraries into oEnti; on failure szErrore
        ' carries the reason and Init returns False.
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15CASO", "BE15CASO", oEnti, szErrore, False, "", "") Then
            oApp.MsgBoxErr(oApp.Tr(Me, 127791222114375121, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & szErrore & "|"))
            Return False
        End If

        oCleTabe = CType(oEnti, CLE15CASO)
        ' The handler is attached before the entity's own Init, so events the entity raises from
        ' then on go to GestisciEventiEntity.
        AddHandler oCleTabe.RemoteEvent, AddressOf GestisciEventiEntity

        ' A False result from the entity's Init makes this Init return False as well, so the
        ' caller can see that the form is not usable.
        If Not oCleTabe.Init(oApp, oScript, oMenu.oCleComm, "", False, "", "") Then Return False

#End Region

        Return True

    End Function

    'Controls Init
    Public Overridable Sub InitControls()
        Try
            ' The inner Try stops a failure while setting toolbar images from skipping the field
            ' parameter setup that follows.
            Try
                tlbElabora.GlyphPath = oApp.ChildImageDir & "\" & "elabora.png"
                tlbElabora2.GlyphPath = oApp.ChildImageDir & "\" & "elabora.png"
                tlbStrumenti.GlyphPath = oApp.ChildImageDir & "\" & "options.png"
                tlbStampa.GlyphPath = oApp.ChildImageDir & "\" & "print.png"
                tlbStampaVideo.GlyphPath = oApp.ChildImageDir & "\" & "prnscreen.png"
                tlbStampa2.GlyphPath = oApp.ChildImageDir & "\" & "print.png"
                tlbStampaVideo2.GlyphPath = oApp.ChildImageDir & "\" & "prnscreen.png"
                tlbGuida.GlyphPath = oApp.ChildImageDir & "\" & "help.png"
                tlbEsci.GlyphPath = oApp.ChildImageDir & "\" & "exit.png"
            Catch ex As Exception
            End Try

            tlbMain.NTSSetToolTip()
            edEuroKg.NTSSetParam(oMenu, "Euro/Kg", "#,##0.00", 5, -999, 999)
            edAnno.NTSSetParam(oMenu, "Anno contabile", "0", 4, 0, 9999)
            edDaSocio.NTSSetParamTabe(oMenu, "Codice socio", 5)
            edASocio.NTSSetParamTabe(oMenu, "Codice socio", 5)
            edSottoconto.NTSSetParamTabe(oMenu, "Sottoconto", 6)

            edEuroKg.NTSSetParamZoom("")

            ' Runs after every control is configured, so the InitControls script hook sees the
            ' final setup.
            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    'Parametri le Form
    Public Overridable Sub FRM15CASO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' InitControls comes before GctlSetRoules and before the default values, so the fields
            ' are parameterised before they get text.
            InitControls()
            GctlSetRoules()

            edEuroKg.Text = "0"
            edDaSocio.Text = "0"
            xxDaSocio.Text = ""
            ' "999999999" is the same string edASocio_Validating builds with "9".PadRight(9,
            ' "9"c). That handler treats it as an open upper bound, so by default the range 0 to
            ' 999999999 covers every member.
            edASocio.Text = "999999999"
            xxASocio.Text = ""
            xxSottoconto.Text = ""
            edSottoconto.Text = "0"

            Dim orecset As New DataTable
            ' Reads the current company's TABANAZ record into orecset; the accounting year shown
            ' by default comes from its tb_escomp column.
            oMenu.ValCodiceDb(DittaCorrente, DittaCorrente, "TABANAZ", "S", "", orecset, "", "", "")
            ' Rows(0) needs at least one row; an empty result raises an exception that the Catch
            ' passes to GestErr, and edAnno keeps its earlier text.
            edAnno.Text = NTSCInt(orecset.Rows(0).Item("tb_escomp")).ToString

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub


    Public Overridable Sub FRM15CASO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15CASO_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            dcTabe.Dispose()
            dsTabe.Dispose()
        Catch
        End Try
    End Sub

    Private Sub edEuroKg_Validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles edEuroKg.Validating
        Dim sDesc As String = ""
        Dim sErrore As String = ""
        Try
            ' Skips the check when Init did not create the entity.
            If oCleTabe Is Nothing Then Exit Sub

            ' The entity decides whether the value is valid; on a failure its error text is shown
            ' and the field goes back to "0", the value ElaboraQuote and AggiornaStorico reject.
            If Not oCleTabe.edEuroKg_Validated(NTSCDec(edEuroKg.Text), sDesc, sErrore) Then
                oApp.MsgBoxErr(sErrore)
                edEuroKg.Text = "0"
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Private Sub edDaSocio_Validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles edDaSocio.Validating
        Dim sDesc As String = ""
        Dim sErrore As String = ""
        Try
            If oCleTabe Is Nothing Then Exit Sub

            ' Member codes are checked with the entity's edConto_Validated; on success sDesc fills
            ' the description label, on failure the code and label are reset.
            If Not oCleTabe.edConto_Validated(NTSCInt(edDaSocio.Text), sDesc, sErrore) Then
                oApp.MsgBoxErr(sErrore)
                edDaSocio.Text = "0"
                xxDaSocio.Text = ""
            Else
                xxDaSocio.Text = sDesc
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Private Sub edASocio_Validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles edASocio.Validating
        Dim sDesc As String = ""
        Dim sErrore As String = ""
        Try
            If oCleTabe Is Nothing Then Exit Sub

            ' The sentinel skips the lookup: for example "999999999" only clears xxASocio, while
            ' "123" goes to edConto_Validated like the lower bound does.
            If edASocio.Text = "9".PadRight(9, "9"c) Then
                xxASocio.Text = ""
                Exit Sub
            End If

            If Not oCleTabe.edConto_Validated(NTSCInt(edASocio.Text), sDesc, sErrore) Then
                oApp.MsgBoxErr(sErrore)
                edASocio.Text = "0"
                xxASocio.Text = ""
            Else
                xxASocio.Text = sDesc
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Private Sub edSottoconto_Validating(ByVal sender As Object, ByVal e As System.EventArgs) Handles edSottoconto.Validating
        Dim sDesc As String = ""
        Dim sErrore As String = ""
        Try
            If oCleTabe Is Nothing Then Exit Sub

            ' A failed check sets the sub-account back to 0, which the processing routines treat
            ' as not entered.
            If Not oCleTabe.edSottoconto_Validated(NTSCInt(edSottoconto.Text), sDesc, sErrore) Then
                oApp.MsgBoxErr(sErrore)
                edSottoconto.Text = "0"
                xxSottoconto.Text = ""
            Else
                xxSottoconto.Text = sDesc
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    'Procedure Toolbar

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim oCallParams As New CLE__CLDP
        Dim sCriteri As String = ""
        Dim RitornoZoom As Object = Nothing
        Try
            NTSCallStandardZoom()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbElabora_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbElabora.ItemClick
        Try
            ElaboraQuote()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbElabora2_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbElabora2.ItemClick
        Try
            AggiornaStorico()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            ' tlbStampa passes 1 and tlbStampaVideo passes 0 as nDestin, which goes unchanged to
            ' ReportPEInit; the "2" buttons do the same with Stampa2.
            Stampa(1)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            Stampa(0)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbStampa2_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa2.ItemClick
        Try
            Stampa2(1)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbStampaVideo2_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo2.ItemClick
        Try
            Stampa2(0)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Help is opened by sending an F1 keystroke, not by calling a help routine directly.
        SendKeys.Send("{F1}")
    End Sub
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            Close()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        Try
            oMenu.ReportImposta(Me)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        Dim oRepo As Object
        Dim j As Integer = 0
        Dim sFiltro As String = ""

        Dim sReport As String = ""
        Dim sTitolo As String = ""
        Dim sSottoGruppo As String = "Reports1"

        Try
            sReport = "BSVICASO.RPT"
            sTitolo = "Capitale sociale"
            sSottoGruppo = "Reports1"
            ' The filter uses oApp.Ditta rather than DittaCorrente, plus the year typed in the
            ' form; for example company X, year 2, members 10 to 20 keeps HHCAPITALESOCIALE rows
            ' of X and year 2 with cs_kg above zero and cs_conto from 10 to 20 inclusive.
            sFiltro = "{HHCAPITALESOCIALE.codditt} = " & ConvStrRpt(oApp.Ditta) & " AND {HHCAPITALESOCIALE.cs_anno} = " & NTSCInt(edAnno.Text).ToString
            sFiltro = sFiltro & " AND {HHCAPITALESOCIALE.cs_kg} > 0"
            sFiltro = sFiltro & " AND {HHCAPITALESOCIALE.cs_conto} >= " & NTSCInt(edDaSocio.Text).ToString & " AND {HHCAPITALESOCIALE.cs_conto} <= " & NTSCInt(edASocio.Text).ToString

            ' Returns Nothing when no report can be set up, which ends the print silently;
            ' otherwise it returns a two-dimensional array with one column per report job.
            oRepo = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15CASO", sSottoGruppo, " ", 0, nDestin, sReport, False, sTitolo, False)

            If oRepo Is Nothing Then Exit Sub

            ' Columns run from 1 to the upper bound of the second dimension, so column 0 is never
            ' used. In each column, row 0 holds the job number and row 2 holds the formula
            ' template that CrpeResolveFormula combines with sFiltro.
            For k As Integer = 1 To UBound(CType(oRepo, Array), 2)
                'Selection Formula
                j = oMenu.PESetSelectionFormula(NTSCInt(CType(oRepo, Array).GetValue(0, k)), CrpeResolveFormula(Me, CStr(CType(oRepo, Array).GetValue(2, k)), sFiltro))

                j = oMenu.ReportPEVai(NTSCInt(CType(oRepo, Array).GetValue(0, k)))
            Next k

        Catch ex As Exception
            GestErr(ex, Me, "")
        Finally
        End Try
    End Sub

    Public Overridable Sub Stampa2(ByVal nDestin As Integer)
        Dim oRepo As Object
        Dim j As Integer = 0
        Dim sFiltro As String = ""

        Dim sReport As String = ""
        Dim sTitolo As String = ""
        Dim sSottoGruppo As String = "Reports2"

        Try
            sReport = "BSVICASA.RPT"
            sTitolo = "Capitale sociale"
            sSottoGruppo = "Reports2"
            ' Unlike Stampa, this filter reads tabhhsoci and has no year condition, so only the
            ' company and the member range limit it.
            sFiltro = "{tabhhsoci.codditt} = " & ConvStrRpt(oApp.Ditta)
            ' A member is listed if either its capital or its yearly quota is positive; a member
            ' with both at zero is left out.
            sFiltro = sFiltro & " AND ({tabhhsoci.an_capsoc} > 0 OR {tabhhsoci.an_quotaanno} > 0)"
            sFiltro = sFiltro & " AND {tabhhsoci.an_conto} >= " & NTSCInt(edDaSocio.Text).ToString & " AND {tabhhsoci.an_conto} <= " & NTSCInt(edASocio.Text).ToString

            oRepo = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15CASO", sSottoGruppo, " ", 0, nDestin, sReport, False, sTitolo, False)

            If oRepo Is Nothing Then Exit Sub

            For k As Integer = 1 To UBound(CType(oRepo, Array), 2)
                'Selection Formula
                j = oMenu.PESetSelectionFormula(NTSCInt(CType(oRepo, Array).GetValue(0, k)), CrpeResolveFormula(Me, CStr(CType(oRepo, Array).GetValue(2, k)), sFiltro))

                j = oMenu.ReportPEVai(NTSCInt(CType(oRepo, Array).GetValue(0, k)))
            Next k

        Catch ex As Exception
            GestErr(ex, Me, "")
        Finally
        End Try
    End Sub

    Public Overridable Sub ElaboraQuote()

        Try
            ' Both checks run before the entity is called, because 0 is the value Load and the
            ' validation handlers use for a missing sub-account or Euro/Kg.
            If NTSCInt(edSottoconto.Text) = 0 Then
                oApp.MsgBoxErr("Inserire un sottoconto valido")
                Exit Sub
            End If

            If NTSCDec(edEuroKg.Text) = 0 Then
                oApp.MsgBoxErr("Inserire un valore per Euro/kg")
                Exit Sub
            End If

            ' The completion message appears only when the entity returns True; a False result
            ' shows nothing here, so any message must come from the entity.
            If oCleTabe.ElaboraQuote(NTSCInt(edAnno.Text), NTSCInt(edDaSocio.Text), NTSCInt(edASocio.Text), NTSCInt(edSottoconto.Text), NTSCDec(edEuroKg.Text)) Then
                oApp.MsgBoxInfo("Elaborazione completata")
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        Finally
        End Try
    End Sub

    Public Overridable Sub AggiornaStorico()
        Dim sMsg As String

        Try
            ' Same checks as ElaboraQuote, so neither routine reaches the entity without a
            ' sub-account and a Euro/Kg value.
            If NTSCInt(edSottoconto.Text) = 0 Then
                oApp.MsgBoxErr("Inserire un sottoconto valido")
                Exit Sub
            End If

            If NTSCDec(edEuroKg.Text) = 0 Then
                oApp.MsgBoxErr("Inserire un valore per Euro/kg")
                Exit Sub
            End If

            sMsg = "La procedura aggiorna il valore della quota anno " & vbCrLf
            sMsg += "e la somma allo storico nell'anagrafica del socio."
            sMsg += vbCrLf & "Procedere?"

            ' The question defaults to No, so the history update runs only after the user
            ' explicitly answers Yes.
            If oApp.MsgBoxInfoYesNo_DefNo(sMsg) = DialogResult.Yes Then
                ' The same year, member range, sub-account and Euro/Kg values as ElaboraQuote are
                ' passed, here to the entity routine that also adds the quota to the member
                ' history.
                If oCleTabe.AggiornaStorico(NTSCInt(edAnno.Text), NTSCInt(edDaSocio.Text), NTSCInt(edASocio.Text), NTSCInt(edSottoconto.Text), NTSCDec(edEuroKg.Text)) Then
                    oApp.MsgBoxInfo("Elaborazione completata")
                End If
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        Finally
        End Try
    End Sub

End Class
