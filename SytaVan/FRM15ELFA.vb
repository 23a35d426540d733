' Generates and prints invoices and self-invoices for one year and one installment (four advances
' or the balance) across a range of member codes, and prints the matching checks. Init must run
' before the form is shown: it creates the business entity, wires its events and initialises it,
' and Load then relies on that entity, oMenu and oApp. Load sets up the controls, opens the
' dataset and fills default filter values. The toolbar handlers pass the same filter fields to the
' entity's Elabora, or to Stampa and StampaAssegni, which read rows through the entity and drive
' reports through oMenu. Salva only validates the last edited control, and it decides whether
' closing or exiting may go ahead.
Imports System
Imports System.Data
Imports System.Windows.Forms
Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Imports System.ComponentModel

Imports SytaVan.CLN__STD
Imports SytaVan.CLE__APP
Imports SytaVan.CLE__LOG
Imports SytaVan.CLE__MENU

Partial Public Class FRM15ELFA
    Inherits FRM__CHIL

    ''' <summary>
    ''' Moduli_P starts at 512 and the other five fields at zero. The read-only properties below
    ''' only return them, and nothing in this form assigns them again.
    ''' </summary>
    Dim Moduli_P As Integer = 512
    Dim ModuliExt_P As Integer = 0
    Dim ModuliSup_P As Integer = 0
    Dim ModuliSupExt_P As Integer = 0
    Dim ModuliPtn_P As Integer = 0
    Dim ModuliPtnExt_P As Integer = 0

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
    ''' Entity created by Init. Every data operation here goes through it (Apri, Elabora,
    ''' LeggeFatture, LeggeAssegni, Salva, Ripristina, AggiornaNumeroAssegno, edConto_Validated), so
    ''' it must be set before Load runs.
    ''' </summary>
    Public oCleTabe As CLE15ELFA

    ''' <summary>
    ''' Caller parameters. Load reads strParam to decide whether to position on a given record.
    ''' </summary>
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Filled by oCleTabe.Apri in Load. dcTabe is bound to its HHPRZGRADO table, and both are
    ''' disposed in FormClosed.
    ''' </summary>
    Public dsTabe As DataSet
    Public dcTabe As New BindingSource()

    ''' <summary>
    ''' Uses the company passed in when it is not empty, otherwise the application's current
    ''' company. Returns False when the entity cannot be created; otherwise it returns the entity's
    ''' own Init result for table HHTESTATAFATTURE.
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
        ' MinimumSize is read after InitializeComponent, so the designer size becomes the smallest
        ' size the user can resize to.
        Me.MinimumSize = Me.Size

        Dim strErr As String = ""
        Dim VarEntity As Object = Nothing

        'controllo che il file istanziato sia quello giusto..
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15ELFA", "BE15ELFA", VarEntity, strErr) Then
            oApp.MsgBoxErr(oApp.Tr(Me, 127791222114375000, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & strErr & "|"))
            Return False
        End If

        'istanzio la classe
        oCleTabe = VarEntity

        'associa agli eventi la funzione da eseguire
        AddHandler oCleTabe.RemoteEvent, New NTSEventHandler(AddressOf GestisciEventiEntity)

        Return oCleTabe.Init(oApp, oScript, oMenu.oCleComm, "HHTESTATAFATTURE")
    End Function

    ''' <summary>
    ''' Called from Load. The inner Try swallows any failure while assigning toolbar images, so a
    ''' missing glyph does not stop the rest of the setup. Other exceptions go to GestErr.
    ''' </summary>
    Overridable Overloads Sub InitControls()
        Try
            Try
                Me.tlbElabora.GlyphPath = oApp.ChildImageDir & "\elabora.png"
                Me.tlbSalva.GlyphPath = oApp.ChildImageDir & "\save.png"
                Me.tlbCancella.GlyphPath = oApp.ChildImageDir & "\delete.png"
                Me.tlbRipristina.GlyphPath = oApp.ChildImageDir & "\restore.png"
                Me.tlbZoom.GlyphPath = oApp.ChildImageDir & "\zoom.png"
                Me.tlbStrumenti.GlyphPath = oApp.ChildImageDir & "\options.png"
                Me.tlbStampa.GlyphPath = oApp.ChildImageDir & "\print.png"
                Me.tlbStampaVideo.GlyphPath = oApp.ChildImageDir & "\prnscreen.png"
                Me.tlbStampa2.GlyphPath = oApp.ChildImageDir & "\print.png"
                Me.tlbStampaVideo2.GlyphPath = oApp.ChildImageDir & "\prnscreen.png"

                Me.tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.png"
                Me.tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.png"
            Catch ex As Exception
            End Try

            Me.tlbMain.NTSSetToolTip() 'carica i tooltip della toolbar (db__tootip.xml)

            ' In-memory list for the installment combo: cod "1" to "4" are the advances and "S" is
            ' the balance. SelectedValue passes cod to the entity, into the report formulas and
            ' into the report-name selection in the print routines.
            Dim dt As New DataTable

            dt.Columns.Add("cod", GetType(String))
            dt.Columns.Add("val", GetType(String))

            dt.Rows.Add("1", "1° Acconto")
            dt.Rows.Add("2", "2° Acconto")
            dt.Rows.Add("3", "3° Acconto")
            dt.Rows.Add("4", "4° Acconto")
            dt.Rows.Add("S", "Saldo")

            cbAcconto.DataSource = dt
            cbAcconto.ValueMember = "cod"
            cbAcconto.DisplayMember = "val"

            ' The year editors take up to 4 digits in the range 0 to 2099, and the copies editor
            ' uses the same limits.
            edAnno.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250012, "Anno"), "0", 4, 0, 2099)
            edAnnoVendemmia.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250012, "Anno"), "0", 4, 0, 2099)
            edCopie.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250478, "Copie"), "0", 4, 0, 2099)

            edDaSocio.NTSSetParamTabe(oMenu, "Codice conferente", 5)
            edASocio.NTSSetParamTabe(oMenu, "Codice conferente", 5)

            ckAccontiAnnoPrecedente.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250354, "Acconti anno precedente"), "S", "N")
            ckAttestatoIVA.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250355, "Attestato IVA"), "S", "N")

            edDataFattura.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250356, "Data fattura"), False)

            ' The starting invoice and self-invoice numbers allow up to 8 digits (0 to 99999999).
            ' A value of 0 means the print routines set no number.
            edPrimaAutofattura.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250479, "Prima autofattura"), "0", 8, 0, 99999999)
            edPrimaFattura.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250480, "Prima fattura"), "0", 8, 0, 99999999)

            Me.edAnno.NTSSetParamZoom()
            Me.edAnnoVendemmia.NTSSetParamZoom()
            Me.edCopie.NTSSetParamZoom()
            Me.edPrimaAutofattura.NTSSetParamZoom()
            Me.edPrimaFattura.NTSSetParamZoom()

            ' The script hook runs after all standard setup, so a script can change any of the
            ' settings above.
            NTSScriptExec("InitControls", Me)
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    Public Overridable Sub FRM15ELFA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Controls are initialised before the table is opened and before the defaults below
            ' are written into them.
            Me.InitControls()

            'apro la tabella
            If Not oCleTabe.Apri(DittaCorrente, dsTabe) Then
                Me.Close()
                Exit Sub
            End If

            dcTabe.DataSource = dsTabe.Tables("HHPRZGRADO")

            ' Marks the freshly loaded rows as unchanged, so the load itself is not seen as
            ' pending edits.
            dsTabe.AcceptChanges()

            Dim dt As New DataTable
            Dim i As Integer

            ' ValCodiceDb fills dt with the company row from TABANAZ. Both year fields default to
            ' its tb_escomp value. If dt has no rows, Rows(0) throws and GestErr handles it,
            ' leaving the later defaults unset.
            oMenu.ValCodiceDb(DittaCorrente, DittaCorrente, "TABANAZ", "S", "", dt)

            edAnno.Text = NTSCInt(dt.Rows(0).Item("tb_escomp")).ToString
            edAnnoVendemmia.Text = NTSCInt(dt.Rows(0).Item("tb_escomp")).ToString

            ckAccontiAnnoPrecedente.Checked = False
            ckAttestatoIVA.Checked = False

            edCopie.Text = "1"
            edNumeroFatture.Text = ""

            ' Invoice date defaults to today in the short date format of the current culture.
            edDataFattura.Text = Date.Today.ToShortDateString
            edPrimaAutofattura.Text = "0"
            edPrimaFattura.Text = "0"

            cbAcconto.SelectedIndex = 0

            ' The default range 0 to 999999999 covers every member. edASocio_Validated recognises
            ' the same nine-nines string and skips the lookup for it.
            edDaSocio.Text = "0"
            edASocio.Text = "9".PadRight(9, "9"c)

            ' Field rules are applied after the defaults are in place.
            Call GctlSetRoules()

            If Not oCallParams Is Nothing Then

                ' A strParam starting with "NUOV;" asks for a new record, and nothing is done.
                ' Otherwise everything from the sixth character on is a key; for example
                ' "XXXX;123" gives "123". That key is compared with tb_codhhas, and the first
                ' matching row becomes current. With no match the position stays where it was.
                If Strings.Left(oCallParams.strParam, 5) = "NUOV;" Then

                    '*** viene richiesto il caricamento di un nuovo os ***

                ElseIf Mid(oCallParams.strParam, 6) <> "" Then

                    '*** viene passata la chiave del record da visualizzare ***

                    For i = 0 To dcTabe.List.Count - 1
                        If CType(dcTabe.Item(i), DataRowView).Item("tb_codhhas").ToString = Mid(oCallParams.strParam, 6) Then
                            dcTabe.Position = i
                            Exit For
                        End If
                    Next i

                End If

            End If

        Catch ex As Exception
            GestErr(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Closing is cancelled when Salva returns False, that is, when validating the last edited
    ''' control threw.
    ''' </summary>
    Public Overridable Sub FRM15ELFA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            If Not Salva() Then
                e.Cancel = True
            End If

        Catch ex As Exception
            GestErr(ex, Me)
        End Try

    End Sub

    Public Overridable Sub FRM15ELFA_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed
        ' Any exception while disposing is ignored, so the close always completes.
        Try
            dcTabe.Dispose()
            dsTabe.Dispose()
        Catch

        End Try

    End Sub

    ''' <summary>
    ''' Passes the year (CInt throws on non-numeric text, which goes to GestErr), the installment
    ''' code, the previous-year flag, the member range and the invoice date. On a True result the
    ''' field shows whatever nNumeroFatture holds after the call; on False it shows 0.
    ''' </summary>
    Public Overridable Sub tlbElabora_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbElabora.ItemClick

        Try
            Dim nNumeroFatture As Integer = 0

            Dim bRitorno As Boolean = True

            bRitorno = oCleTabe.Elabora(CInt(edAnno.Text), cbAcconto.SelectedValue, ckAccontiAnnoPrecedente.Checked,
                                        NTSCInt(edDaSocio.Text), NTSCInt(edASocio.Text), NTSCDate(edDataFattura.Text),
                                        nNumeroFatture)

            If bRitorno = False Then
                edNumeroFatture.Text = "0"
                oApp.MsgBoxInfo("Attenzione .... riscontrati errori nell'elaborazione!")
            Else
                edNumeroFatture.Text = nNumeroFatture.ToString
                oApp.MsgBoxInfo("Elaborazione completata")
            End If


        Catch ex As Exception
            GestErr(ex, Me)
        End Try

    End Sub
    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick

        Try

            Salva()

        Catch ex As Exception
            GestErr(ex, Me)
        End Try

    End Sub

    ''' <summary>
    ''' Calls the entity's Salva with True directly. The form's own Salva validation is not
    ''' involved.
    ''' </summary>
    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try

            oCleTabe.Salva(True)

        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            ' Restores through the entity using the current binding position and filter.
            oCleTabe.Ripristina(dcTabe.Position, dcTabe.Filter)

        Catch ex As Exception
            GestErr(ex, Me)
        End Try

    End Sub


    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim oCallParams As New CLE__CLDP
        Dim strParam As String = ""

        Dim oCleZoom As Object = Nothing

        Try

            ' Zoom is delegated entirely to the standard zoom routine.
            NTSCallStandardZoom()

        Catch ex As Exception
            GestErr(ex, Me)

        End Try

    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Sends F1 so the standard help handling of the focused control runs.
        SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            ' Exits only after validation succeeds. Me.Close then raises FormClosing, which calls
            ' Salva again.
            If Not Salva() Then
                Exit Sub
            End If

            Me.Close()

        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    Public Overridable Sub tlbStampa_ItemClick(sender As Object, e As ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            ' The print buttons pass 1 and the screen-preview buttons pass 0. The value becomes
            ' the nDestin destination given to ReportPEInit.
            Stampa(1)

        Catch ex As Exception
            GestErr(ex, Me)

        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(sender As Object, e As ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            Stampa(0)

        Catch ex As Exception
            GestErr(ex, Me)

        End Try
    End Sub

    Public Overridable Sub tlbStampa2_ItemClick(sender As Object, e As ItemClickEventArgs) Handles tlbStampa2.ItemClick
        Try
            StampaAssegni(1)

        Catch ex As Exception
            GestErr(ex, Me)

        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo2_ItemClick(sender As Object, e As ItemClickEventArgs) Handles tlbStampaVideo2.ItemClick
        Try
            StampaAssegni(0)

        Catch ex As Exception
            GestErr(ex, Me)

        End Try
    End Sub

    ''' <summary>
    ''' Writes no data. It runs ValidaLastControl and returns False only when that throws, after
    ''' reporting the error.
    ''' </summary>
    Overridable Function Salva() As Boolean
        Salva = True

        Try
            ValidaLastControl()
        Catch ex As Exception
            GestErr(ex, Me)
            Salva = False
        End Try
    End Function

    Overridable Sub Stampa(ByVal nDestin As Integer)
        Dim Ritorno As Object
        Dim nErrRitorno As Integer = 0

        Dim cFormula As String = ""

        Dim cNomeRPT As String = ""
        Dim cTitoloRpt As String = ""

        Dim cSubDir As String = "Reports1"

        Try
            ' LeggeFatture loads the invoice headers into oCleTabe.dsShared table
            ' HHTESTATAFATTURE. Each row is then printed separately with its own report choice and
            ' selection formula.
            If oCleTabe.LeggeFatture(CInt(edAnno.Text), cbAcconto.SelectedValue, NTSCInt(edDaSocio.Text), NTSCInt(edASocio.Text)) Then

                For Each r As DataRow In oCleTabe.dsShared.Tables("HHTESTATAFATTURE").Rows

                    ' Each row's formula restricts to the current company, this row's member,
                    ' non-contract conferments and the chosen year and installment. For example,
                    ' member 15, year 2023 and installment "2" give ft_codana=15, cu_anno=2023,
                    ' ft_anno=2023 and ft_acconto set to "2" through CStrSQL.
                    cFormula = "{hhTestataFatture.codditt} = " & ConvStrRpt(oApp.Ditta)
                    cFormula &= " AND {hhTestataFatture.ft_codana}=" & NTSCInt(r.Item("ft_codana")).ToString &
                                " AND {movhhconf.cu_flagcontolavoro}= 'N' AND {movhhconf.cu_anno}=" & NTSCInt(edAnno.Text).ToString &
                                " AND {hhTestataFatture.ft_anno}=" & NTSCInt(edAnno.Text).ToString &
                                " AND {hhTestataFatture.ft_acconto}=" & CStrSQL(cbAcconto.SelectedValue)

                    ' Rows with a positive total pick a report by type (A self-invoice, F invoice,
                    ' N note) and installment: suffix 001 to 004 for the advances, 000 for the
                    ' balance. A zero or negative total always uses FATTURANEGATIVA.RPT. For a
                    ' type or installment code not listed, the names keep the previous row's
                    ' values, or stay empty on the first row.
                    If NTSCDec(r.Item("ft_totale")) > 0 Then

                        Select Case NTSCStr(r.Item("ft_tipo"))
                            Case "A"
                                'Autofattura
                                Select Case NTSCStr(r.Item("ft_acconto"))
                                    Case "1"
                                        'primo acconto
                                        cNomeRPT = "AUTOFATTURA001.RPT"
                                        cTitoloRpt = "Autofattura"
                                        cSubDir = "Reports1"

                                    Case "2"
                                        'secondo acconto
                                        cNomeRPT = "AUTOFATTURA002.RPT"
                                        cTitoloRpt = "Autofattura"
                                        cSubDir = "Reports1"

                                    Case "3"
                                        'terzo acconto
                                        cNomeRPT = "AUTOFATTURA003.RPT"
                                        cTitoloRpt = "Autofattura"
                                        cSubDir = "Reports1"

                                    Case "4"
                                        'quarto acconto
                                        cNomeRPT = "AUTOFATTURA004.RPT"
                                        cTitoloRpt = "Autofattura"
                                        cSubDir = "Reports1"

                                    Case "S"
                                        'saldo
                                        cNomeRPT = "AUTOFATTURA000.RPT"
                                        cTitoloRpt = "Autofattura"
                                        ' Only the balance reports of types A and F live in
                                        ' Reports2 and Reports3; every other choice uses Reports1.
                                        cSubDir = "Reports2"

                                End Select

                            Case "F"
                                'Fattura
                                Select Case NTSCStr(r.Item("ft_acconto"))
                                    Case "1"
                                        'primo acconto
                                        cNomeRPT = "FATTURA001.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports1"

                                    Case "2"
                                        'secondo acconto
                                        cNomeRPT = "FATTURA002.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports1"

                                    Case "3"
                                        'terzo acconto
                                        cNomeRPT = "FATTURA003.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports1"

                                    Case "4"
                                        'quarto acconto
                                        cNomeRPT = "FATTURA004.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports1"

                                    Case "S"
                                        'saldo
                                        cNomeRPT = "FATTURA000.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports3"

                                End Select

                            Case "N"
                                'Nota
                                Select Case NTSCStr(r.Item("ft_acconto"))
                                    Case "1"
                                        'primo acconto
                                        cNomeRPT = "FATTURAN001.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports1"

                                    Case "2"
                                        'secondo acconto
                                        cNomeRPT = "FATTURAN002.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports1"

                                    Case "3"
                                        'terzo acconto
                                        cNomeRPT = "FATTURAN003.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports1"

                                    Case "4"
                                        'quarto acconto
                                        cNomeRPT = "FATTURAN004.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports1"

                                    Case "S"
                                        'saldo
                                        cNomeRPT = "FATTURAN000.RPT"
                                        cTitoloRpt = "Fattura"
                                        cSubDir = "Reports1"

                                End Select

                        End Select
                    Else
                        cNomeRPT = "FATTURANEGATIVA.RPT"
                        cTitoloRpt = "Fattura negativa"
                        cSubDir = "Reports1"

                    End If

                    ' ReportPEInit returns a two-dimensional array with one column per report from
                    ' index 1. Row 0 holds the handle and row 2 the formula text passed to
                    ' CrpeResolveFormula. A Nothing result exits the whole routine, so the
                    ' remaining invoice rows are not printed.
                    Ritorno = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15ELFA", cSubDir, " ", 0, nDestin, cNomeRPT, False, cTitoloRpt, False)

                    'ciclo su tutti i report da stampare
                    If Ritorno Is Nothing Then Exit Sub


                    'faccio i settaggi sui vari report
                    For nEle As Integer = 1 To UBound(Ritorno, 2)

                        'relativi alla formula di selezione della stampa
                        nErrRitorno = oMenu.PESetSelectionFormula(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)), CrpeResolveFormula(Me, CStr(CType(Ritorno, Array).GetValue(2, nEle)), cFormula))

                        ' The first report is the invoice itself. When the matching starting
                        ' number is above zero, NUMFAT and DATAFAT are set and the field is
                        ' incremented for the next row of the same type. For example, a first
                        ' invoice number of 100 prints 100 and leaves 101. Invoices and
                        ' self-invoices are numbered separately, and type N gets no number.
                        If nEle = 1 Then
                            'la prima fattura
                            If NTSCStr(r.Item("ft_tipo")) = "F" And NTSCInt(edPrimaFattura.Text) > 0 Then

                                nErrRitorno = oMenu.PESetFormula(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)), "NUMFAT", CStrSQL(edPrimaFattura.Text))
                                nErrRitorno = oMenu.PESetFormula(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)), "DATAFAT", CStrSQL(edDataFattura.Text))

                                edPrimaFattura.Text = (NTSCInt(edPrimaFattura.Text) + 1).ToString

                            End If

                            If NTSCStr(r.Item("ft_tipo")) = "A" And NTSCInt(edPrimaAutofattura.Text) > 0 Then

                                nErrRitorno = oMenu.PESetFormula(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)), "NUMFAT", CStrSQL(edPrimaAutofattura.Text))
                                nErrRitorno = oMenu.PESetFormula(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)), "DATAFAT", CStrSQL(edDataFattura.Text))

                                edPrimaAutofattura.Text = (NTSCInt(edPrimaAutofattura.Text) + 1).ToString

                            End If

                            'imposto le formule

                            nErrRitorno = oMenu.PESetFormula(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)), "ANNOVENDEMMIA", CStrSQL(edAnnoVendemmia.Text))


                            nErrRitorno = oMenu.ReportPEVai(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)))

                        ElseIf nEle = 2 Then
                            'l'attestazione IVA
                            If ckAttestatoIVA.Checked Then
                                nErrRitorno = oMenu.ReportPEVai(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)))

                            End If

                        Else
                            'la nota di liquidazione... o eventuali copie/duplicati o altro report successivo
                            nErrRitorno = oMenu.ReportPEVai(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)))

                        End If

                    Next

                Next

            Else
                oApp.MsgBoxInfo("Non esistono fatture da stampare.")

            End If

        Catch ex As Exception
            GestErr(ex, Me)

        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Prints checks with one report run for the whole member range rather than one per row. The
    ''' formula limits it to members with an_assegno 'S' and headers with ft_assegno '0', within the
    ''' range, year and installment. The report name follows the selected installment, and the
    ''' subfolder stays Reports1.
    ''' </summary>
    Overridable Sub StampaAssegni(ByVal nDestin As Integer)
        Dim Ritorno As Object
        Dim nErrRitorno As Integer = 0

        Dim cFormula As String = ""

        Dim cNomeRPT As String = ""
        Dim cTitoloRpt As String = ""

        Dim cSubDir As String = "Reports1"

        Try
            If oCleTabe.LeggeAssegni(CInt(edAnno.Text), cbAcconto.SelectedValue, NTSCInt(edDaSocio.Text), NTSCInt(edASocio.Text)) Then

                cFormula = "{hhTestataFatture.codditt} = " & ConvStrRpt(oApp.Ditta)
                cFormula &= " AND {tabhhsoci.an_assegno}='S' and {hhTestataFatture.ft_assegno} = '0' AND {hhTestataFatture.ft_codana}>=" & NTSCInt(edDaSocio.Text).ToString &
                            " AND {hhTestataFatture.ft_codana}<= " & NTSCInt(edASocio.Text).ToString & " AND {hhTestataFatture.ft_anno}=" & NTSCInt(edAnno.Text).ToString &
                            " AND {hhTestataFatture.ft_acconto}=" & CStrSQL(cbAcconto.SelectedValue)

                Select Case cbAcconto.SelectedValue
                    Case "1"
                        'primo acconto
                        cNomeRPT = "ASSEGNO001.RPT"
                        cTitoloRpt = "Assegno"

                    Case "2"
                        'secondo acconto
                        cNomeRPT = "ASSEGNO002.RPT"
                        cTitoloRpt = "Assegno"

                    Case "3"
                        'terzo acconto
                        cNomeRPT = "ASSEGNO003.RPT"
                        cTitoloRpt = "Assegno"

                    Case "4"
                        'quarto acconto
                        cNomeRPT = "ASSEGNO004.RPT"
                        cTitoloRpt = "Assegno"

                    Case "S"
                        'saldo
                        cNomeRPT = "ASSEGNO000.RPT"
                        cTitoloRpt = "Assegno"

                End Select

                Ritorno = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15ELFA", cSubDir, " ", 0, nDestin, cNomeRPT, False, cTitoloRpt, False)

                'ciclo su tutti i report da stampare
                If Ritorno Is Nothing Then Exit Sub

                'faccio i settaggi sui vari report
                For nEle As Integer = 1 To UBound(Ritorno, 2)

                    'relativi alla formula di selezione della stampa
                    nErrRitorno = oMenu.PESetSelectionFormula(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)), CrpeResolveFormula(Me, CStr(CType(Ritorno, Array).GetValue(2, nEle)), cFormula))

                    'imposto le formule

                    nErrRitorno = oMenu.PESetFormula(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)), "DATAASSEGNO", CStrSQL(edDataFattura.Text))

                    nErrRitorno = oMenu.ReportPEVai(NTSCInt(CType(Ritorno, Array).GetValue(0, nEle)))

                Next

                ' After printing, and only when the first invoice number field is above zero, the
                ' entity's AggiornaNumeroAssegno receives the same filter plus that number as the
                ' starting value.
                If NTSCInt(edPrimaFattura.Text) > 0 Then
                    oCleTabe.AggiornaNumeroAssegno(CInt(edAnno.Text), cbAcconto.SelectedValue, NTSCInt(edDaSocio.Text), NTSCInt(edASocio.Text), NTSCInt(edPrimaFattura.Text))
                End If

            Else
                oApp.MsgBoxInfo("Non esistono assegni da stampare.")

            End If

        Catch ex As Exception
            GestErr(ex, Me)

        Finally
        End Try

    End Sub

    Public Overridable Sub edAnno_ValidatedAndChanged(sender As Object, e As EventArgs) Handles edAnno.ValidatedAndChanged

    End Sub

    Public Overridable Sub cbAcconto_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAcconto.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Attached to Validating. It is skipped while the entity is not yet assigned. A failed lookup
    ''' shows the entity's message, resets the code to 0 and clears the description label. A
    ''' successful lookup shows the description returned by the entity.
    ''' </summary>
    Private Sub edDaSocio_Validated(sender As System.Object, e As System.EventArgs) Handles edDaSocio.Validating
        Dim strDescrizione As String = ""
        Dim strMsgErrore As String = ""
        Try
            If Me.oCleTabe Is Nothing Then
                Exit Sub
            End If

            If oCleTabe.edConto_Validated(NTSCInt(edDaSocio.Text), strDescrizione, strMsgErrore) = False Then
                oApp.MsgBoxErr(strMsgErrore)
                edDaSocio.Text = "0"

                xxDaSocio.Text = ""

            Else
                xxDaSocio.Text = strDescrizione
            End If

        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    Private Sub edASocio_Validated(sender As System.Object, e As System.EventArgs) Handles edASocio.Validating
        Dim strDescrizione As String = ""
        Dim strMsgErrore As String = ""

        Try
            If Me.oCleTabe Is Nothing Then
                Exit Sub
            End If

            ' The nine-nines upper bound means up to the last member, so no lookup is done and the
            ' description stays blank.
            If edASocio.Text = "9".PadRight(9, "9"c) Then
                xxASocio.Text = ""
                Exit Sub
            End If

            ' Same lookup as the lower bound. On failure the upper code becomes 0, which narrows
            ' the range to members up to code 0.
            If oCleTabe.edConto_Validated(NTSCInt(edASocio.Text), strDescrizione, strMsgErrore) = False Then
                oApp.MsgBoxErr(strMsgErrore)
                edASocio.Text = "0"

                xxASocio.Text = ""

            Else
                xxASocio.Text = strDescrizione
            End If

        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

End Class
