' Windows form that prints the report titled as the DAA discharge register for one company between
' a start and an end date, in trial or definitive mode. Init must run before the form is shown: it
' builds the controls, creates the CLE15RDAA entity from the BN15RDAA/BE15RDAA libraries and hands
' it the working company. On load the form fills its controls and asks the menu for a TTHHSTDAA
' table instance id, which is stored on the entity. Printing has the entity read progressives and
' create movements for the chosen range. It then drives every report job with a selection limited
' to that company and instance id, and releases the id at the end.
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports System.Data
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLN__STD

Public Class FRM15RDAA

    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    ''' <summary>
    ''' Created in Init; Shadows hides any base member with the same name, so code holding a
    ''' base-typed reference still reaches the base member, not this entity.
    ''' </summary>
    Public Shadows oCle As CLE15RDAA
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Both are disposed in FormClosed.
    ''' </summary>
    Public dsTabe As DataSet
    Public dcTabe As New BindingSource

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
    ''' Returns False when the entity cannot be created or initialised. The caller must stop there,
    ''' because oCle may then be Nothing or uninitialised and Load, the combo handler and Stampa all
    ''' use it.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        Dim oRes
        Dim sErrore As String

        oMenu = Menu
        oApp = oMenu.App

        oCallParams = Param

        'DITTA SU CUI LAVORARE (Eventuale Ditta passata come parametro)
        If Ditta <> "" Then
            'DITTA PASSATA COME ARGOMENTO
            DittaCorrente = Ditta
        Else
            'DITTA CORRENTE
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = ""

        ' Controls are created here rather than in a constructor, so nothing on the form exists
        ' until Init has run this far.
        Call InitializeComponent()

        ' Taken after InitializeComponent, so the designer size becomes the smallest size the user
        ' can shrink the form to.
        MinimumSize = Size

        sErrore = ""
        oRes = Nothing

        ' On failure the message shows sErrore between pipe characters and Init returns before
        ' oCle is assigned.
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, _
                                "BN15RDAA", _
                                "BE15RDAA", _
                                oRes, sErrore, _
                                False, "", "") Then
            Call oApp.MsgBoxErr(oApp.Tr(Me, 127791222114375121, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & sErrore & "|"))
            Return False
        End If

        oCle = CType(oRes, CLE15RDAA)

        ' The handler is attached before oCle.Init, so events the entity raises while initialising
        ' already reach GestisciEventiEntity.
        AddHandler oCle.RemoteEvent, AddressOf GestisciEventiEntity

        If Not oCle.Init(oApp, oScript, oMenu.oCleComm, "TABSCON", False, "", "") Then
            Return False
        End If
        ' Set only after a successful Init; on failure the entity never receives the company.
        oCle.strDittaCorrente = DittaCorrente

        Return True

    End Function

    ''' <summary>
    ''' Called from Load after Init has created the controls; any exception ends up in GestErr, so
    ''' the form still opens.
    ''' </summary>
    Public Overridable Sub InitControls()
        Dim tbANAZ, tbSISTcli As DataTable

        Try

            'try perchè in alcune macchine non funzionano a causa delle immagini
            Try
                ' A missing or unreadable image throws here, and the inner Catch only leaves that
                ' button without a glyph; the rest of the setup continues.
                tlbStrumenti.Glyph = Image.FromFile(oApp.ChildImageDir & "\options.png")
                tlbStampa.Glyph = Image.FromFile(oApp.ChildImageDir & "\print.png")
                tlbStampaVideo.Glyph = Image.FromFile(oApp.ChildImageDir & "\prnscreen.png")
                tlbGuida.Glyph = Image.FromFile(oApp.ChildImageDir & "\help.png")
                tlbEsci.Glyph = Image.FromFile(oApp.ChildImageDir & "\exit.png")
            Catch ex As Exception
                'Non faccio niente
            End Try

            Call tlbMain.NTSSetToolTip()

            tbANAZ = New DataTable

            tbANAZ.Columns.Add("cod", GetType(System.String))
            tbANAZ.Columns.Add("val", GetType(System.String))

            tbANAZ.Rows.Add("T", "Tutte")
            tbANAZ.Rows.Add("O", "Ottima")
            tbANAZ.Rows.Add("B", "Buona")
            tbANAZ.Rows.Add("M", "Mediocre")
            tbANAZ.Rows.Add("S", "Scarsa")
            tbANAZ.Rows.Add("P", "Pessima")
            tbANAZ.Rows.Add("E", "Selezione")


            tbSISTcli = New DataTable


            tbSISTcli.Columns.Add("cod", GetType(System.String))
            tbSISTcli.Columns.Add("val", GetType(System.String))

            ' Row order matters: index 0 is the trial code "1" and index 1 the definitive code
            ' "2", and both the combo handler and Stampa test SelectedIndex = 0 to mean trial.
            tbSISTcli.Rows.Add("1", "Prova")
            tbSISTcli.Rows.Add("2", "Definitiva")

            edDataInizio.NTSSetParam(oMenu, oApp.Tr(Me, 129055175458314009, "Data inizio"), True)
            edDataFine.NTSSetParam(oMenu, oApp.Tr(Me, 129055175458314009, "Data fine"), True)

            cbTipoStampa.DataSource = tbSISTcli
            cbTipoStampa.ValueMember = "cod"
            cbTipoStampa.DisplayMember = "val"

            ' Starts the form in trial mode, with the start date editable.
            cbTipoStampa.SelectedIndex = 0

            'Lancio script specifico della form
            Call NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            Call GestErr(ex, Me, "")
        End Try
    End Sub

#Region " EVENTI DELLA Form "

    ''' <summary>
    ''' InitControls runs before the dates are written, so the start date ends as today even if
    ''' selecting index 0 already set it.
    ''' </summary>
    Public Overridable Sub FRM15RDAA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load

        Try

            Call InitControls()
            Call GctlSetRoules()

            '==-- caricamento dati sulle controlli
            edDataInizio.Text = Today.ToShortDateString()
            ' The end date starts fixed far in the future, so by default the range is open-ended.
            edDataFine.Text = "31/12/2099"

            'ricerca dell'azienda solo per determinare i moduli;
            'la riga verra letta nuovamente nelle varie routine interne

            Dim dtAzie As New DataTable

            Call oMenu.ValCodiceDb(DittaCorrente, _
                                     DittaCorrente, _
                                     "TABANAZ", _
                                     "S", _
                                     "", _
                                     dtAzie, _
                                     "", "", "")

            ' The id obtained here becomes the instid filter in Stampa and is released in Stampa's
            ' Finally block.
            oCle.lIITT = oMenu.GetTblInstId("TTHHSTDAA", False)

        Catch ex As Exception
            Call GestErr(ex, Me, "")
        End Try

    End Sub

    Public Overridable Sub FRM15RDAA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

        Catch ex As Exception
            Call GestErr(ex, Me, "")
        End Try
    End Sub


    Public Overridable Sub FRM15RDAA_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' dcTabe is disposed before dsTabe; any exception, including one from a dsTabe that
            ' was never assigned, is swallowed so closing is not interrupted.
            dcTabe.Dispose()
            dsTabe.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Example: choosing "Definitiva" (index 1) sets the start date from oCle.LeggiDataDef and
    ''' locks it; going back to "Prova" restores today and unlocks it.
    ''' </summary>
    Private Sub cbTipoStampa_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbTipoStampa.SelectedIndexChanged

        If cbTipoStampa.SelectedIndex = 0 Then
            edDataInizio.Text = Today.ToShortDateString
            edDataInizio.Enabled = True
        Else
            edDataInizio.Text = oCle.LeggiDataDef.ToShortDateString
            edDataInizio.Enabled = False
        End If

    End Sub

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick

        Dim oParams As New CLE__CLDP
        Dim oChiamata As String = ""
        Dim oAreaM As Object = Nothing

        Try
            Call NTSCallStandardZoom()
        Catch ex As Exception
            Call GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            Stampa(1)
        Catch ex As Exception
            Call GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            Stampa(0)
        Catch ex As Exception
            Call GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Sends an F1 keystroke to the active window so the usual help handling responds; unlike
        ' the other buttons, it has no Try block.
        System.Windows.Forms.SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            Me.Close()
        Catch ex As Exception
            Call GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        Try
            Call oMenu.ReportImposta(Me)
        Catch ex As Exception
            Call GestErr(ex, Me, "")
        End Try
    End Sub

#End Region

#Region " EVENTI DELLE TABELLE "

#Region " STAMPE "


    ''' <summary>
    ''' nDestin comes from the toolbar: 1 from the print button, 0 from the screen-print button, and
    ''' is passed unchanged to ReportPEInit.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)

        Dim oRepo As Object
        Dim b, i As Integer
        Dim sFiltro As String
        Dim sReportName As String
        Dim sTitolo As String
        Dim sGroupName As String

        b = 0

        sFiltro = ""
        sReportName = ""
        sTitolo = ""

        sGroupName = "Reports1"

        ' Progressives are read and movements created before any report job is configured, so the
        ' jobs select rows that exist by then.
        Call oCle.LeggiProgressiviCauzione()

        Dim bDefinitiva As Boolean = True
        ' Only index 0 ("Prova") gives trial mode; any other selection counts as definitive.
        If cbTipoStampa.SelectedIndex = 0 Then bDefinitiva = False

        'Creazione dei movimenti
        If Not oCle.CreazioneMovimenti(NTSCDate(edDataInizio.Text), _
                                      NTSCDate(edDataFine.Text), bDefinitiva) Then
            ' This exit comes before the Try, so when movement creation fails no report is opened
            ' and the Finally that releases the instance id does not run.
            Exit Sub
        End If


        Try
            sReportName = "BS15RDAA.RPT"
            sTitolo = "Visualizzazione Stampa Registro Scarico DAA"

            sGroupName = "Reports1"
            ' If this returns Nothing the Exit Sub still runs the Finally, so the instance id is
            ' released.
            oRepo = oMenu.ReportPEInit(DittaCorrente, Me, "BS15RDAA", sGroupName, " ", 0, nDestin, sReportName, False, sTitolo, False)

            If oRepo Is Nothing Then Exit Sub

            ' oRepo is a two-dimensional array whose columns from 1 to its upper bound are report
            ' jobs: row 0 holds the job number and row 2 the formula given to CrpeResolveFormula.
            ' Each job's selection keeps only TTHHSTDAA rows whose codditt matches DittaCorrente
            ' and whose instid matches oCle.lIITT; with an id of 5 the filter ends in
            ' "{TTHHSTDAA.instid} = 5".
            For i = 1 To UBound(oRepo, 2)
                'Query di selezione
                b = oMenu.PESetSelectionFormula(NTSCInt(oRepo(0, i)), CrpeResolveFormula(Me, oRepo(2, i), "{TTHHSTDAA.codditt} = " & ConvStrRpt(DittaCorrente) & " AND {TTHHSTDAA.instid} = " & oCle.lIITT.ToString))


                b = oMenu.PESetFormula(NTSCInt(oRepo(0, i)), "DESAZ", ConvStrRpt(DittaCorrente))

                ' The dates are passed as the texts typed in the editors, not as the converted
                ' dates handed to CreazioneMovimenti.
                b = oMenu.PESetFormula(NTSCInt(oRepo(0, i)), "DADATA", ConvStrRpt(edDataInizio.Text))
                b = oMenu.PESetFormula(NTSCInt(oRepo(0, i)), "ADATA", ConvStrRpt(edDataFine.Text))

                ' PROVADEF gets "S" for a definitive print and "N" for a trial one.
                If bDefinitiva Then
                    b = oMenu.PESetFormula(NTSCInt(oRepo(0, i)), "PROVADEF", ConvStrRpt("S"))
                Else
                    b = oMenu.PESetFormula(NTSCInt(oRepo(0, i)), "PROVADEF", ConvStrRpt("N"))
                End If


                b = oMenu.ReportPEVai(NTSCInt(oRepo(0, i)))
            Next
        Catch ex As Exception
            Call GestErr(ex, Me, "")
        Finally

            ' Runs whether the jobs succeed, throw or are never created, so the id reserved at
            ' load is handed back after every attempt that gets past movement creation.
            oMenu.ResetTblInstId("TTHHSTDAA", False, oCle.lIITT)

        End Try

    End Sub

#End Region


#End Region

End Class
