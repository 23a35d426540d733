' Maintains and prints member invoice headers, filtered by a year and an installment (four
' advances or the balance). Init must run first: it stores the menu, application, call parameters
' and company, builds the controls, and creates and initializes the CLE15FASO entity over table
' HHTESTATAFATTURE. Load then sets up the controls, has the entity fill dsTabe, and binds that
' table to the grid through dcTabe. It also sets the default year and the first installment. The
' year editor and the installment combo drive FiltraGriglia, which works only on dcTabe's filter
' and sort. Salva is the single save path for the toolbar, for leaving a row and for closing;
' Stampa and StampaRiepilogo build report selection formulas from the same year and installment.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN_DATA
Imports SytaVan.CLE__APP
Imports System.Windows.Forms
Imports SytaVan.CLE__MENU
Imports System.Math
Imports SytaVan.CLN__APP
Imports DevExpress.Utils
Imports Microsoft.VisualBasic

Partial Class FRM15FASO
    Inherits SytaVan.FRM__CHIL

    ''' <summary>
    ''' Moduli_P starts at 512 and the other five fields at 0. No code in this class assigns them
    ''' after declaration, so the properties below always return these starting values here.
    ''' </summary>
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    ''' <summary>
    ''' Read-only access to Moduli_P. Each of the five properties that follow returns its matching
    ''' _P field unchanged in the same way.
    ''' </summary>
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
    ''' Entity created in Init. It opens, saves, restores and reads invoices, and its RemoteEvent is
    ''' routed to GestisciEventiEntity. dsTabe is filled by the entity's Apri during Load.
    ''' </summary>
    Public oCleTabe As CLE15FASO
    Public oCallParams As CLE__CLDP
    Public dsTabe As DataSet
    ''' <summary>
    ''' Sits between the HHTESTATAFATTURE table and the grid. Its Filter and Position are what
    ''' FiltraGriglia sets and what Ripristina receives, so grid navigation and entity restores act
    ''' on the same filtered row.
    ''' </summary>
    Public dcTabe As System.Windows.Forms.BindingSource = New BindingSource()

    '
    ' INIZIO Funzioni da modificare
    '
    ' Qui devono essere eseguite tutte le inizializzazioni della maschera.
    ' Tutto ciò che è necessario fare prima della creazione della maschera va invece
    ' messo sotto, nel programma MN__GEST

    '****************************************************************************
    'inizializzazioni conseguenti al crea della maschera
    '(1) lettura parametri di input
    '(2) inizializzazione dei controlli e delle variabili
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        ' Returns False when the entity cannot be created or its own Init fails. When creation
        ' fails, the error text is shown first; in both cases Init exits before any later step
        ' runs. On success the form holds a ready oCleTabe that Load relies on.
        Dim strErr As String
        Dim VarEntity As Object

        '(1)
        Me.oMenu = Menu
        ' oApp is taken from the menu, so Menu must be set before anything else here that uses
        ' oApp.
        Me.oApp = Me.oMenu.App
        Me.oCallParams = Param

        ' An empty Ditta falls back to the application's current company. That value becomes
        ' DittaCorrente, which Load uses to open the data and read the year.
        If Ditta <> "" Then
            Me.DittaCorrente = Ditta
        Else
            Me.DittaCorrente = Me.oApp.Ditta         ' ditta iniziale
        End If
        Me.GctlTipoDoc = ""
        '
        ' Chiamata che sostituisce la InitializeComponent che funziona con reflection 
        ' e quindi non è gradita al motore p-code
        Me.InitializeComponent()

        '
        ' INIZIO - Gestione classe di database
        Me.MinimumSize = Me.Size


        ' Both are reset before the call. VarEntity receives the created entity that is cast
        ' below, and strErr carries the text shown between pipes if creation fails.
        strErr = ""
        VarEntity = Nothing
        If Not NTSIstanziaDll(Me.oApp.ServerDir, Me.oApp.NetDir, "BN15FASO", "BE15FASO", VarEntity, strErr, False, "", "") Then
            ' Si è verificato un errore in fase di creazione Entity. Visualizzazione messaggio di errore e uscita.
            Me.oApp.MsgBoxErr(Me.oApp.Tr(Me, 127791222114375000, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & strErr & "|"))
            Init = False
            Exit Function
        End If

        ' Cast object della Entity.
        Me.oCleTabe = CType(VarEntity, CLE15FASO)
        ' The handler is attached before the entity's own Init, so a RemoteEvent raised during
        ' that call already reaches the form.
        AddHandler Me.oCleTabe.RemoteEvent, AddressOf Me.GestisciEventiEntity
        ' The table name given here is the same one Load later uses to pick the table out of
        ' dsTabe.
        If Not oCleTabe.Init(Me.oApp, Me.oScript, Me.oMenu.oCleComm, "HHTESTATAFATTURE", False, "", "") Then
            Init = False
            Exit Function
        End If

        Init = True
    End Function
    '
    ' FINE Funzioni da modificare
    '
    ' | - FINE - | ----------------------------------------------------------------
    'inizializzazione controlli della maschera
    Public Overridable Sub InitControls()
        ' Called first by Load. It sets toolbar icons, the installment list and the grid column
        ' parameters, and runs the script hook last. If any step throws, the remaining setup is
        ' skipped and the error goes to GestErr.
        Dim dt As DataTable
        Dim ex As Exception
        Try
            '----------------------------------------------------------------------------------------------
            Try
                ' Image loading has its own Try, so a missing icon file does not stop the rest of
                ' the control setup.
                tlbNuovo.GlyphPath = Me.oApp.ChildImageDir + "\new.png"
                tlbSalva.GlyphPath = Me.oApp.ChildImageDir + "\save.png"
                tlbCancella.GlyphPath = Me.oApp.ChildImageDir + "\delete.png"
                tlbRipristina.GlyphPath = Me.oApp.ChildImageDir + "\restore.png"
                tlbZoom.GlyphPath = Me.oApp.ChildImageDir + "\zoom.png"
                tlbStrumenti.GlyphPath = Me.oApp.ChildImageDir + "\options.png"
                tlbStampa.GlyphPath = Me.oApp.ChildImageDir + "\print.png"
                tlbStampaVideo.GlyphPath = Me.oApp.ChildImageDir + "\prnscreen.png"
                tlbStampa2.GlyphPath = Me.oApp.ChildImageDir + "\print.png"
                tlbStampaVideo2.GlyphPath = Me.oApp.ChildImageDir + "\prnscreen.png"
                tlbGuida.GlyphPath = Me.oApp.ChildImageDir + "\help.png"
                tlbEsci.GlyphPath = Me.oApp.ChildImageDir + "\exit.png"
            Catch ex
                'Errore in caricamento immagini
            End Try
            Me.tlbMain.NTSSetToolTip()

            '---------------------------------------------------------------------------------------

            '
            dt = New DataTable()
            ' This one table feeds both the cbAcconto filter combo and the ft_acconto grid column.
            ' Codes 1 to 4 and S therefore show the same labels in both places, and they are the
            ' same codes Stampa tests for.
            dt.Columns.Add("cod", GetType(String))
            dt.Columns.Add("val", GetType(String))
            dt.Rows.Add("1", "1° Acconto")
            dt.Rows.Add("2", "2° Acconto")
            dt.Rows.Add("3", "3° Acconto")
            dt.Rows.Add("4", "4° Acconto")
            dt.Rows.Add("S", "Saldo")
            ' ValueMember is cod, so SelectedValue returns the code (for example S for Saldo). The
            ' filters and print formulas use that code, never the label.
            cbAcconto.DataSource = dt
            cbAcconto.ValueMember = "cod"
            cbAcconto.DisplayMember = "val"

            ' *** PARAMETRI COMUNI ***
            edAnno.NTSSetParam(oMenu, Me.oApp.Tr(Me, 128649229126250012, "Anno"), "0", 4, 0, 2099)

            grvTabe.NTSSetParam(oMenu, Me.oApp.Tr(Me, 128649229124730111, "Griglia fatture soci"))
            ' Insert is off here, so the NUOV; branch in Load moves to a new row only if something
            ' later turns insert back on.
            grvTabe.NTSAllowInsert = False

            ' Year values are limited to 0 through 2099, the same range as the edAnno filter
            ' editor above.
            ft_anno.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730002, "Anno"), "0", 4, 0, 2099)
            ft_codana.NTSSetParamNUMTabe(oMenu, Me.oApp.Tr(Me, 128649229124730003, "Codice socio"), 5)
            ft_descr1.NTSSetParamSTR(oMenu, Me.oApp.Tr(Me, 128649229124730004, "Socio"), 40, True)
            ft_acconto.NTSSetParamCMB(oMenu, Me.oApp.Tr(Me, 128649229124730005, "Acconto"), dt, "val", "cod")
            ft_numdoc.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730006, "Numero"), "0", 8, 0, 99999999)
            ft_serie.NTSSetParamSTR(oMenu, Me.oApp.Tr(Me, 128649229124730007, "Serie"), 1, True)
            ft_datdoc.NTSSetParamDATA(oMenu, Me.oApp.Tr(Me, 128649229124730008, "Data"), True)
            ft_tipo.NTSSetParamSTR(oMenu, Me.oApp.Tr(Me, 128649229124730009, "Tipo"), 1, False)
            ft_imponibile.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730010, "Imponibile"), "#,##0.00", 10, 0, 99999999)
            ft_totale.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730011, "Totale"), "#,##0.00", 10, 0, 9999999999)
            ft_iva.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730012, "Imposta"), "#,##0.00", 10, 0, 9999999999)
            ft_codiva.NTSSetParamNUMTabe(oMenu, Me.oApp.Tr(Me, 128649229124730013, "Codice iva"), 110)
            ft_aliquota.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730014, "Aliquota"), "#,##0.00", 5, 0, 999)
            ft_acconto1.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730015, "Acconto 1"), "#,##0.00", 10, 0, 9999999999)
            ft_acconto2.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730016, "Acconto 2"), "#,##0.00", 10, 0, 9999999999)
            ft_acconto3.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730017, "Acconto 3"), "#,##0.00", 10, 0, 9999999999)
            ft_acconto4.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730018, "Acconto 4"), "#,##0.00", 10, 0, 9999999999)
            ft_imponibile_totale.NTSSetParamNUM(oMenu, Me.oApp.Tr(Me, 128649229124730019, "Imponibile totale"), "#,##0.00", 10, 0, 9999999999)
            ft_assegno.NTSSetParamSTR(oMenu, Me.oApp.Tr(Me, 128649229124730020, "Assegno"), 25, False)

            '
            ' *** PARAMETRI SPECIFICI introdurre qui eventualmente altri settaggi specifici ***
            '
            edAnno.NTSSetParamZoom("")

            ' Every column from here on gets the same treatment: sortable, disabled and read-only.
            ' Filtering stays on for year, member, type, description, VAT code and rate, and is
            ' off for installment and all amounts.
            ft_codana.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_codana.OptionsFilter.AllowFilter = True
            ft_codana.Enabled = False
            ft_codana.OptionsColumn.ReadOnly = True

            ft_anno.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_anno.OptionsFilter.AllowFilter = True
            ft_anno.OptionsColumn.ReadOnly = True
            ft_anno.Enabled = False

            ft_acconto.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_acconto.OptionsFilter.AllowFilter = False
            ft_acconto.Enabled = False
            ft_acconto.OptionsColumn.ReadOnly = True

            ft_tipo.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_tipo.OptionsFilter.AllowFilter = True
            ft_tipo.Enabled = False
            ft_tipo.OptionsColumn.ReadOnly = True

            ' This is only the starting state: cbAcconto_SelectedIndexChanged later switches
            ' ft_descr1's Enabled and ReadOnly from the combo selection.
            ft_descr1.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_descr1.OptionsFilter.AllowFilter = True
            ft_descr1.Enabled = False
            ft_descr1.OptionsColumn.ReadOnly = True

            ft_codiva.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_codiva.OptionsFilter.AllowFilter = True
            ft_codiva.Enabled = False
            ft_codiva.OptionsColumn.ReadOnly = True

            ft_aliquota.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_aliquota.OptionsFilter.AllowFilter = True
            ft_aliquota.Enabled = False
            ft_aliquota.OptionsColumn.ReadOnly = True

            ft_imponibile.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_imponibile.OptionsFilter.AllowFilter = False
            ft_imponibile.Enabled = False
            ft_imponibile.OptionsColumn.ReadOnly = True

            ft_iva.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_iva.OptionsFilter.AllowFilter = False
            ft_iva.Enabled = False
            ft_iva.OptionsColumn.ReadOnly = True

            ft_totale.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_totale.OptionsFilter.AllowFilter = False
            ft_totale.Enabled = False
            ft_totale.OptionsColumn.ReadOnly = True

            ft_acconto1.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_acconto1.OptionsFilter.AllowFilter = False
            ft_acconto1.Enabled = False
            ft_acconto1.OptionsColumn.ReadOnly = True

            ft_acconto2.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_acconto2.OptionsFilter.AllowFilter = False
            ft_acconto2.Enabled = False
            ft_acconto2.OptionsColumn.ReadOnly = True

            ft_acconto3.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_acconto3.OptionsFilter.AllowFilter = False
            ft_acconto3.Enabled = False
            ft_acconto3.OptionsColumn.ReadOnly = True

            ft_acconto4.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_acconto4.OptionsFilter.AllowFilter = False
            ft_acconto4.Enabled = False
            ft_acconto4.OptionsColumn.ReadOnly = True

            ft_imponibile_totale.OptionsColumn.AllowSort = DefaultBoolean.[True]
            ft_imponibile_totale.OptionsFilter.AllowFilter = False
            ft_imponibile_totale.Enabled = False
            ft_imponibile_totale.OptionsColumn.ReadOnly = True


            ' The script hook runs after all settings above, so scripted changes override them.
            Me.NTSScriptExec("InitControls", Me, Nothing)

        Catch ex
            GestErr(ex, Me, "")
        End Try
    End Sub

    '
    ' EVENTI 
    Public Overridable Sub FRM15FASO_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Order matters: controls first, then data open and binding, then AcceptChanges so the
        ' load itself is not seen as an edit, then the default year and installment, then rules
        ' and call parameters.
        Dim i As Integer
        Dim dtAnno As DataTable

        Try

            ' inizializzazioni controlli
            Me.InitControls()

            ' legge i dati con chiave vuota
            If Not oCleTabe.Apri(Me.DittaCorrente, Me.dsTabe) Then
                ' Apri fills dsTabe by reference. When it fails the form closes and no binding,
                ' year or installment setup happens.
                Me.Close()
                Exit Sub
            End If

            ' inizializza datasource
            dcTabe.DataSource = dsTabe.Tables("HHTESTATAFATTURE")

            ' Accetta le modifiche per evitare che venga chiesto di salvare ripristinare quando viene chiusa la 
            ' maschera senza che vi siano state variazioni.
            Me.dsTabe.AcceptChanges()


            ' The grid is bound to dcTabe, not straight to the table. That way the filter, sort
            ' and position set on dcTabe are what the grid shows.
            grTabe.DataSource = dcTabe

            ' settaggio tabelle 
            '

            dtAnno = New DataTable()
            ' Reads the company's TABANAZ record into dtAnno. The next line takes tb_escomp from
            ' its first row as the default year, so at least one row is required. With no row, the
            ' exception goes to GestErr and the rest of Load is skipped.
            oMenu.ValCodiceDb(DittaCorrente, DittaCorrente, "TABANAZ", "S", "", dtAnno, "", "", "")
            edAnno.Text = NTSCInt(dtAnno.Rows(0).Item("tb_escomp")).ToString()

            ' Selects the first entry, code 1 (first advance), as the starting installment.
            cbAcconto.SelectedIndex = 0

            ' setta il tipo della gestione
            Me.GctlSetRoules()

            ' Gestione pulsante nuovo da Ricerca Veloce.
            If Not oCallParams Is Nothing Then
                ' The first five characters decide the mode. NUOV; moves to the end and sends Down
                ' to reach a new row. Otherwise everything from the sixth character on is a key:
                ' with strParam XXXX;12, Mid gives 12. Focus then goes to the first row whose
                ' tb_codhhas text equals 12.
                If Microsoft.VisualBasic.Left(oCallParams.strParam, 5) = "NUOV;" Then
                    If grvTabe.NTSAllowInsert Then
                        dcTabe.MoveLast()
                        SendKeys.Send("{DOWN}")
                    End If
                ElseIf (Mid(oCallParams.strParam, 6) <> "") Then
                    ' su apertura con parametri controllo se c'è subito da andare su una riga
                    For i = 0 To dcTabe.List.Count - 1
                        If CType(dcTabe.Item(i), DataRowView).Item("tb_codhhas").ToString() = Mid(oCallParams.strParam, 6) Then
                            dcTabe.Position = i
                            Exit For
                        End If
                    Next

                End If
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Salva returns False when the user cancels, a required field check fails, the save fails, or
    ''' an error occurs. Any of these cancels the close.
    ''' </summary>
    Public Overridable Sub FRM15FASO_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' salva e chiede la conferma 
            If Not Me.Salva() Then e.Cancel = True
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try

    End Sub

    ''' <summary>
    ''' Releases the binding source and dataset after closing. Failures are ignored because the form
    ''' is already gone.
    ''' </summary>
    Public Overridable Sub FRM15FASO_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed

        Try
            ' Rilascio risorse
            dcTabe.Dispose()
            dsTabe.Dispose()
        Catch
            '' Niente da fare...
        End Try

    End Sub

    ''' <summary>
    ''' A new row gets the year from edAnno. The installment is copied from the combo only while
    ''' ft_acconto is disabled, which InitControls sets.
    ''' </summary>
    Private Sub grvTabe_InitNewRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles grvTabe.InitNewRow
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView

        View = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        View.SetRowCellValue(e.RowHandle, View.Columns.Item("gp_anno"), Me.edAnno.Text)
        If Not ft_acconto.Enabled Then
            View.SetRowCellValue(e.RowHandle, View.Columns.Item("gp_acconto"), cbAcconto.SelectedValue)
        End If
    End Sub

    ''' <summary>
    ''' Leaving a modified row goes through the same Salva as the toolbar. A False result refuses
    ''' the row update, so the user stays on that row.
    ''' </summary>
    Public Overridable Sub grvTabe_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvTabe.NTSBeforeRowUpdate
        Try
            If Not Salva() Then
                e.Allow = False
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try
    End Sub

    ''' <summary>
    ''' The body is empty; derived forms can override this handler.
    ''' </summary>
    Public Overridable Sub grvTabe_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTabe.NTSFocusedRowChanged
        Try
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try
    End Sub

    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            ' Vai su nuovo oppure ripristina riga
            Me.grvTabe.NTSNuovo("")
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try
    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            ' Questo è l'evento salva tabella associato graficamente alla maschera.  
            ' Chiama il codice evento che salva effettivamente
            Salva()
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try

    End Sub

    ''' <summary>
    ''' The grid first removes the current row, and a False result stops here with nothing saved.
    ''' Only then does the entity's Salva(True) write the deletion.
    ''' </summary>
    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            ' Cancella riga
            If Not Me.grvTabe.NTSDeleteRigaCorrente(Me.dcTabe, True, Nothing) Then Exit Sub
            'Cancella record: chiama il codice evento che cancella effettivamente
            oCleTabe.Salva(True)
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try

    End Sub

    ''' <summary>
    ''' Three steps that must stay in order. The grid's pre-check can abort; the entity restores the
    ''' row at the current position within the current filter; then the grid refreshes it.
    ''' </summary>
    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            ' Ripristina riga
            If Not Me.grvTabe.NTSRipristinaRigaCorrenteBefore(Me.dcTabe, True) Then Exit Sub
            oCleTabe.Ripristina(Me.dcTabe.Position, dcTabe.Filter)
            ' da inserire nella Ripristina delle classi figlie
            grvTabe.NTSRipristinaRigaCorrenteAfter()
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try

    End Sub

    ' ZOOM
    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim CallParams As New CLE__CLDP
        Dim strTable As String = "", VarEntity As Object = Nothing
        Try
            ' Hands over to the base form's standard zoom.
            Me.NTSCallStandardZoom()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try

    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Sends F1 to the form so the usual help key handling runs.
        SendKeys.Send("{F1}")
    End Sub
    '
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        ' The form closes only after Salva succeeds, so unsaved changes are saved, restored or
        ' kept as the user chooses.
        Try
            ' salva e chiede la conferma 
            If Not Me.Salva() Then Return
            ' Chiusura 
            Me.Close()
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try
    End Sub

    ''' <summary>
    ''' Destination 1 comes from this button and 0 from the screen-print button. Both print methods
    ''' pass the value unchanged to ReportPEInit.
    ''' </summary>
    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            Me.Stampa(1)
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try
    End Sub

    Private Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            Me.Stampa(0)
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try
    End Sub


    Private Sub tlbStampa2_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa2.ItemClick
        Try
            Me.StampaRiepilogo(1)
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try
    End Sub


    Private Sub tlbStampaVideo2_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo2.ItemClick
        Try
            Me.StampaRiepilogo(0)
        Catch ex As Exception
            GestErr(ex, Me, "")

        End Try
    End Sub

    ''' <summary>
    ''' First forces validation of the last edited control so its value is in the row.
    ''' NTSSalvaRigaCorrente then answers from the entity's change flag. Yes checks required fields
    ''' and saves. No restores the current row. Cancel returns False. Abort means nothing changed
    ''' and returns True. Any exception also returns False.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        Dim ok As Boolean = True

        ' metta il fuoco fuori e scateni gli eventuali metodi di Validazione
        ' collegati al LostFocus del campo che vanno fatti qui per avere il comportamento C-ERror in sequenza
        Try
            Me.ValidaLastControl()

            Select Case grvTabe.NTSSalvaRigaCorrente(dcTabe, oCleTabe.RecordIsChanged, False)
                Case System.Windows.Forms.DialogResult.Yes
                    ' Esegue controllo su campi obbligatori.
                    If Not Me.GctlControllaOutNotEqual() Then
                        Return False
                    End If

                    ' modificato record .... SALVA
                    If Not oCleTabe.Salva(False) Then
                        ok = False
                    End If
                Case System.Windows.Forms.DialogResult.No
                    ' Chiede se ripristinare il record ....
                    '
                    oCleTabe.Ripristina(dcTabe.Position, dcTabe.Filter)

                Case System.Windows.Forms.DialogResult.Cancel
                    ok = False
                Case System.Windows.Forms.DialogResult.Abort
                    ' non ci sono modifiche

            End Select
        Catch ex As Exception
            GestErr(ex, Me, "")
            ok = False
        End Try
        Return ok
    End Function

    Public Overridable Sub FiltraGriglia()
        Try
            ' Builds the binding source filter from the year text and, when an installment is
            ' selected, the installment code quoted by CStrSQL. For installment S it gives ft_anno
            ' = <year> AND ft_acconto = CStrSQL(S).
            Dim filter As String = "ft_anno = " & edAnno.Text

            If cbAcconto.SelectedIndex > -1 Then
                filter = filter & " AND ft_acconto = " & CStrSQL(cbAcconto.SelectedValue)
            End If

            dcTabe.Filter = filter

            ' Sorting by member code is applied only when the filter leaves at least one row.
            If dcTabe.List.Count > 0 Then
                dcTabe.Sort = "ft_codana"
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try

    End Sub

    ''' <summary>
    ''' Prints every invoice of the member on the current grid row for the chosen year and
    ''' installment. LeggeFatture gets the member code as both lower and upper bound and fills
    ''' dsShared. Each row found then picks a report, builds its own selection formula, and runs
    ''' every job of that report.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        Dim vettStampe As Object
        Dim i As Integer

        ' variabili per la stampa
        Dim nSavPos As Integer = 0
        Dim strFormula As String = ""
        Dim strPathFile As String = ""
        Dim strDesc As String = ""
        Dim strCartella As String = "Reports1"

        ' INIZIO - Stampa saldo fatture soci
        Try
            ' Selezione importi
            Dim row As DataRowView = CType(dcTabe.Current, DataRowView)
            ' With no current row, or when LeggeFatture returns False, nothing prints and an
            ' information message is shown instead.
            If Not row Is Nothing AndAlso oCleTabe.LeggeFatture(CInt(edAnno.Text), cbAcconto.SelectedValue, NTSCInt(row("ft_codana")), NTSCInt(row("ft_codana"))) Then
                For Each rowFatture As DataRow In oCleTabe.dsShared.Tables("HHTESTATAFATTURE").Rows
                    ' The selection limits to the company, this member, the chosen year in both
                    ' tables, the chosen installment, and cu_flagcontolavoro = N.
                    strFormula = "{hhTestataFatture.codditt} = " & ConvStrRpt(Me.oApp.Ditta)
                    strFormula = strFormula & " AND {hhTestataFatture.ft_codana}=" & NTSCInt(rowFatture.Item("ft_codana")).ToString() & " AND {movhhconf.cu_flagcontolavoro}= 'N'" & " AND {movhhconf.cu_anno}=" & NTSCInt(edAnno.Text).ToString() & " AND {hhTestataFatture.ft_anno}=" & NTSCInt(edAnno.Text).ToString() & " AND {hhTestataFatture.ft_acconto}=" & CStrSQL(cbAcconto.SelectedValue)

                    ' A positive total picks the report by type (A, F, N) and installment code,
                    ' and everything else prints FATTURANEGATIVA. Type F with code S gives
                    ' FATTURA000.RPT from Reports3, type A with S uses Reports2, and all other
                    ' cases use Reports1.
                    If NTSCDec(rowFatture.Item("ft_totale")) > 0 Then
                        Select Case NTSCStr(rowFatture.Item("ft_tipo"))
                            Case "A"
                                Select Case NTSCStr(rowFatture.Item("ft_acconto"))
                                    Case "1"
                                        strPathFile = "AUTOFATTURA001.RPT"
                                        strDesc = "Autofattura"
                                        strCartella = "Reports1"
                                    Case "2"
                                        strPathFile = "AUTOFATTURA002.RPT"
                                        strDesc = "Autofattura"
                                        strCartella = "Reports1"
                                    Case "3"
                                        strPathFile = "AUTOFATTURA003.RPT"
                                        strDesc = "Autofattura"
                                        strCartella = "Reports1"
                                    Case "4"
                                        strPathFile = "AUTOFATTURA004.RPT"
                                        strDesc = "Autofattura"
                                        strCartella = "Reports1"
                                    Case "S"
                                        strPathFile = "AUTOFATTURA000.RPT"
                                        strDesc = "Autofattura"
                                        strCartella = "Reports2"
                                End Select
                            Case "F"
                                Select Case NTSCStr(rowFatture.Item("ft_acconto"))
                                    Case "1"
                                        strPathFile = "FATTURA001.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports1"
                                    Case "2"
                                        strPathFile = "FATTURA002.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports1"
                                    Case "3"
                                        strPathFile = "FATTURA003.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports1"
                                    Case "4"
                                        strPathFile = "FATTURA004.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports1"
                                    Case "S"
                                        strPathFile = "FATTURA000.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports3"
                                End Select
                            Case "N"
                                Select Case NTSCStr(rowFatture.Item("ft_acconto"))
                                    Case "1"
                                        strPathFile = "FATTURAN001.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports1"
                                    Case "2"
                                        strPathFile = "FATTURAN002.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports1"
                                    Case "3"
                                        strPathFile = "FATTURAN003.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports1"
                                    Case "4"
                                        strPathFile = "FATTURAN004.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports1"
                                    Case "S"
                                        strPathFile = "FATTURAN000.RPT"
                                        strDesc = "Fattura"
                                        strCartella = "Reports1"
                                End Select
                        End Select
                    Else
                        strPathFile = "FATTURANEGATIVA.RPT"
                        strDesc = "Fattura negativa"
                        strCartella = "Reports1"
                    End If

                    ' Returns a two-dimensional array of report jobs. A Nothing result ends Stampa
                    ' at once, including the loop over any remaining invoices.
                    vettStampe = Me.oMenu.ReportPEInit(Me.oApp.Ditta, Me, "BS15ELFA", strCartella, " ", 0, nDestin, strPathFile, False, strDesc, False)

                    If vettStampe Is Nothing Then Return

                    ' Jobs run from column 1 to the upper bound of the second dimension. Row 0 of
                    ' each column holds the job handle, and row 2 holds the formula that
                    ' CrpeResolveFormula combines with strFormula.
                    For i = 1 To UBound(CType(vettStampe, Array), 2)
                        nSavPos = Me.oMenu.PESetSelectionFormula(NTSCInt(CType(vettStampe, Array).GetValue(0, i)), CrpeResolveFormula(Me, CStr(CType(vettStampe, Array).GetValue(2, i)), strFormula))
                        ' Only the first job also gets the ANNOVENDEMMIA formula with the quoted
                        ' year before it runs; later jobs only get the selection formula.
                        If i = 1 Then
                            nSavPos = Me.oMenu.PESetFormula(NTSCInt(CType(vettStampe, Array).GetValue(0, i)), "ANNOVENDEMMIA", CStrSQL(edAnno.Text))
                            nSavPos = Me.oMenu.ReportPEVai(NTSCInt(CType(vettStampe, Array).GetValue(0, i)))
                        Else
                            nSavPos = Me.oMenu.ReportPEVai(NTSCInt(CType(vettStampe, Array).GetValue(0, i)))
                        End If
                    Next

                Next

            Else
                ' Se non vi sono conti soci soddisfacenti la condizione
                oApp.MsgBoxInfo("Non esistono fatture da stampare.")

            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        Finally
        End Try
        ' FINE - Stampa saldo fatture soci


    End Sub


    ''' <summary>
    ''' Prints one summary report, BSVIRIFA.RPT from Reports1, for the company, year and
    ''' installment. No grid row is needed. Every job returned gets the selection formula and is
    ''' run, and a Nothing result ends the method.
    ''' </summary>
    Public Overridable Sub StampaRiepilogo(ByVal nDestin As Integer)
        Dim vettStampe As Object
        Dim i As Integer

        ' variabili per la stampa
        Dim nSavPos As Integer = 0
        Dim strFormula As String = ""
        Dim strPathFile As String = ""
        Dim strDesc As String = ""
        Dim strCartella As String = "Reports1"

        ' INIZIO - Stampa riepilogo fatture soci
        Try
            ' Selezione importi
            strFormula = "{hhTestataFatture.codditt} = " & ConvStrRpt(Me.oApp.Ditta)
            strFormula = strFormula & " AND {hhTestataFatture.ft_anno}=" & NTSCInt(edAnno.Text).ToString() & " AND {hhTestataFatture.ft_acconto}=" & CStrSQL(cbAcconto.SelectedValue)

            strPathFile = "BSVIRIFA.RPT"
            strDesc = "Riepilogo fatture"


            vettStampe = Me.oMenu.ReportPEInit(Me.oApp.Ditta, Me, "BS15FASO", strCartella, " ", 0, nDestin, strPathFile, False, strDesc, False)

            If vettStampe Is Nothing Then Return

            For i = 1 To UBound(CType(vettStampe, Array), 2)
                nSavPos = Me.oMenu.PESetSelectionFormula(NTSCInt(CType(vettStampe, Array).GetValue(0, i)), CrpeResolveFormula(Me, CStr(CType(vettStampe, Array).GetValue(2, i)), strFormula))
                nSavPos = Me.oMenu.ReportPEVai(NTSCInt(CType(vettStampe, Array).GetValue(0, i)))
            Next

        Catch ex As Exception
            GestErr(ex, Me, "")
        Finally
        End Try
        ' FINE - Stampa riepilogo fatture soci

    End Sub

    ''' <summary>
    ''' A validated change of year re-filters the grid with the current installment.
    ''' </summary>
    Public Overridable Sub edAnno_ValidatedAndChanged(ByVal sender As Object, ByVal e As EventArgs) Handles edAnno.ValidatedAndChanged
        FiltraGriglia()
    End Sub

    ''' <summary>
    ''' With an installment selected (index 0 or more), the member description column is disabled
    ''' and read-only; only with no selection (-1) is it editable. FiltraGriglia then drops the
    ''' installment clause in the same case.
    ''' </summary>
    Public Overridable Sub cbAcconto_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbAcconto.SelectedIndexChanged
        ft_descr1.Enabled = cbAcconto.SelectedIndex < 0
        ft_descr1.OptionsColumn.ReadOnly = cbAcconto.SelectedIndex >= 0

        FiltraGriglia()
    End Sub


End Class
