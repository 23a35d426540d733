' Implements the article form's handling of wine data: binding editors and four sub-grids to the
' article dataset, loading and positioning the requested article, saving on close, restoring
' changes, and deleting or restoring single grid rows. The load handler sets the order: it reads
' option strings into oCleArti, fills the combos, opens dsArti through oCleArti.Apri, moves dcArti
' onto the requested article code, and only then binds controls and applies locks. dsArti, its
' binding source dcArti and the business object oCleArti are shared by every handler. Closing the
' form and the Exit button both pass through Salva, which can stop the close.
Imports BEMGARTI

Partial Public Class FRM15ARTI
    Inherits FRM__CHIL

    ''' <summary>
    ''' Links each editor to a "TABLE.column" name through NTSDbField, then attaches the whole form
    ''' to dcArti. The four grids are bound to child tables of dsArti through their own binding
    ''' sources, so dsArti must already be filled, which the load handler ensures by calling this
    ''' only after Apri succeeds. Errors are reported, not rethrown, so the caller carries on.
    ''' </summary>
    Public Overridable Sub Bindcontrols()

        Try
            ' Existing bindings are cleared first so that calling this again does not stack a
            ' second binding on the same controls.
            NTSFormClearDataBinding(Me)

            '--- TAB DATI ENOLOGICI
            edAr_hhlitri.NTSDbField = "ARTICO.ar_hhlitri"   'ok
            edAr_hhgradalc.NTSDbField = "ARTICO.ar_hhgradalc"   'ok
            cbAr_hhtipoart.NTSDbField = "ARTICO.ar_hhtipoart"   'ok
            cbAr_hhgruppouva.NTSDbField = "ARTICO.ar_hhgruppouva"   'ok
            cbAr_hhtipovino.NTSDbField = "ARTICO.ar_hhtipovino"   'ok
            cbAr_hhvalorizz.NTSDbField = "ARTICO.ar_hhvalorizz"   'ok
            ' Check boxes are bound through their NTSText sub-control, not the check box itself.
            ckAr_hhstampadaa.NTSText.NTSDbField = "ARTICO.ar_hhstampadaa"   'ok
            ckAr_hhstarimb.NTSText.NTSDbField = "ARTICO.ar_hhstarimb"   'ok
            ckAr_hhstarmaf.NTSText.NTSDbField = "ARTICO.ar_hhstarmaf"   'ok
            ckAr_hhstarmcr.NTSText.NTSDbField = "ARTICO.ar_hhstarmcr"   'ok
            ckAr_hhvuoto.NTSText.NTSDbField = "ARTICO.ar_hhvuoto"   'ok
            edAr_hhmetodospu.NTSDbField = "ARTICO.ar_hhmetodospu"   'ok
            edAr_hhnaturaspu.NTSDbField = "ARTICO.ar_hhnaturaspu"
            edAr_hhcodconf.NTSDbField = "ARTICO.ar_hhcodconf"   'ok
            edAr_hhgradalcpot.NTSDbField = "ARTICO.ar_hhgradalcpot"   'ok
            edAr_hhannata.NTSDbField = "ARTICO.ar_hhannata"   'ok
            edAr_hhcodviti.NTSDbField = "ARTICO.ar_hhcodviti"   'ok
            edAr_hhcodcols.NTSDbField = "ARTICO.ar_hhcodcols"   'ok
            edAr_hhcoddenom.NTSDbField = "ARTICO.ar_hhcoddenom"   'ok
            edAr_hhcodregione.NTSDbField = "ARTICO.ar_hhcodregione"   'ok
            edAr_hhgradomin.NTSDbField = "ARTICO.ar_hhgradomin"   'ok
            edAr_hhresa.NTSDbField = "ARTICO.ar_hhresa"   'ok
            edAr_hhpercsupdoc.NTSDbField = "ARTICO.ar_hhpercsupdoc"   'ok
            edAr_hhartsupero.NTSDbField = "ARTICO.ar_hhartsupero"   'ok
            edAr_hhzonadoc.NTSDbField = "ARTICO.ar_hhzonadoc"   'ok
            edAr_hhalboiscrizione.NTSDbField = "ARTICO.ar_hhalboiscrizione"   'ok
            edAr_hhtipovinificazione.NTSDbField = "ARTICO.ar_hhtipovinificazione"   'ok
            edAr_hhseriedocgini.NTSDbField = "ARTICO.ar_hhseriedocgini"
            edAr_hhseriedocgfin.NTSDbField = "ARTICO.ar_hhseriedocgfin"
            edAr_hhnumerodocgini.NTSDbField = "ARTICO.ar_hhnumerodocgini"   'ok
            edAr_hhnumerodocgfin.NTSDbField = "ARTICO.ar_hhnumerodocgfin"   'ok
            ' The lbXx labels bind to xx_ columns of the same ARTICO table, not to ar_ columns.
            lbXx_hhartsupero.NTSDbField = "ARTICO.xx_hhartsupero"   'ok
            lbXx_hhcodcols.NTSDbField = "ARTICO.xx_hhcodcols"   'ok
            lbXx_hhcoddenom.NTSDbField = "ARTICO.xx_hhcoddenom"   'ok
            lbXx_hhcodregione.NTSDbField = "ARTICO.xx_hhcodregione"   'ok
            lbXx_hhcodviti.NTSDbField = "ARTICO.xx_hhcodviti"   'ok

            edAr_hhcpa.NTSDbField = "ARTICO.ar_hhcpa"
            edAr_hhtaric.NTSDbField = "ARTICO.ar_hhtaric"
            edAr_hhcadd.NTSDbField = "ARTICO.ar_hhcadd"
            ' This label is the exception among the lbXx labels: it shows an ar_ column,
            ' ar_codnomc, and not an xx_ column.
            lbXx_hhNC.NTSDbField = "ARTICO.ar_codnomc"

            'INDICAZIONI RIMANENZE 2019
            edAr_hhcodcont.NTSDbField = "ARTICO.ar_hhcodcont"
            ' The label next to each code editor reads the matching xx_ column, for example
            ' ar_hhcodcont in the editor and xx_hhcodcont in the label.
            lbXx_hhcodcont.NTSDbField = "ARTICO.xx_hhcodcont"
            edAr_hhpercannata.NTSDbField = "ARTICO.ar_hhpercannata"   'ok
            edAr_hhnumcertDOP.NTSDbField = "ARTICO.ar_hhnumcertDOP"
            edAr_hhdatacertDOP.NTSDbField = "ARTICO.ar_hhdatacertDOP"
            edAr_hhmassavolumica.NTSDbField = "ARTICO.ar_hhmassavolumica"
            edAr_hhgradalctot.NTSDbField = "ARTICO.ar_hhgradalctot"
            edAr_hhorigineuve.NTSDbField = "ARTICO.ar_hhorigineuve"
            edAr_hhpercIGP.NTSDbField = "ARTICO.ar_hhpercIGP"
            edAr_hhcodzonaviticola.NTSDbField = "ARTICO.ar_hhcodzonaviticola"
            edAr_hhcodcolore.NTSDbField = "ARTICO.ar_hhcodcolore"
            edAr_hhidtelematico.NTSDbField = "ARTICO.ar_hhidtelematico"
            edAr_hhcodcategoria.NTSDbField = "ARTICO.ar_hhcodcategoria"
            edAr_hhattocert.NTSDbField = "ARTICO.ar_hhattocert"
            edAr_hhcodclassificazione.NTSDbField = "ARTICO.ar_hhcodclassificazione"
            edAr_hhcodDOPIGP.NTSDbField = "ARTICO.ar_hhcodDOPIGP"
            edAr_hhprovenienza.NTSDbField = "ARTICO.ar_hhprovenienza"
            edAr_hhcodsottozona.NTSDbField = "ARTICO.ar_hhcodsottozona"
            edAr_hhcodvigna.NTSDbField = "ARTICO.ar_hhcodvigna"
            edAr_hhcodbiologico.NTSDbField = "ARTICO.ar_hhcodbiologico"
            edAr_hhcodtenorezucchero.NTSDbField = "ARTICO.ar_hhcodtenorezucchero"
            edAr_hhcodstatofisico.NTSDbField = "ARTICO.ar_hhcodstatofisico"
            edAr_hhcodebacchus.NTSDbField = "ARTICO.ar_hhcodebacchus"
            edAr_hhmetodoPE.NTSDbField = "ARTICO.ar_hhmetodoPE"
            edAr_hhtrattamento.NTSDbField = "ARTICO.ar_hhtrattamento"
            edAr_hhgradacid.NTSDbField = "ARTICO.ar_hhgradacid"
            edAr_hhgginvecchiam.NTSDbField = "ARTICO.ar_hhgginvecchiam"

            'INDICAZIONI RIMANENZE 2019 - DESCRIZIONI DA ARTICO
            lbXx_hhcodcategoria.NTSDbField = "ARTICO.xx_hhcodcategoria"
            lbXx_hhcodzonaviticola.NTSDbField = "ARTICO.xx_hhcodzonaviticola"
            lbXx_hhcodcolore.NTSDbField = "ARTICO.xx_hhcodcolore"
            lbXx_hhattocert.NTSDbField = "ARTICO.xx_hhattocert"
            lbXx_hhcodclassificazione.NTSDbField = "ARTICO.xx_hhcodclassificazione"
            lbXx_hhcodDOPIGP.NTSDbField = "ARTICO.xx_hhcodDOPIGP"
            lbXx_hhprovenienza.NTSDbField = "ARTICO.xx_hhprovenienza"
            lbXx_hhcodsottozona.NTSDbField = "ARTICO.xx_hhcodsottozona"
            lbXx_hhcodvigna.NTSDbField = "ARTICO.xx_hhcodvigna"
            lbXx_hhcodbiologico.NTSDbField = "ARTICO.xx_hhcodbiologico"
            lbXx_hhcodtenorezucchero.NTSDbField = "ARTICO.xx_hhcodtenorezucchero"
            lbXx_hhcodstatofisico.NTSDbField = "ARTICO.xx_hhcodstatofisico"
            lbXx_hhcodebacchus.NTSDbField = "ARTICO.xx_hhcodebacchus"
            lbXx_hhmetodoPE.NTSDbField = "ARTICO.xx_hhmetodoPE"
            lbXx_hhtrattamento.NTSDbField = "ARTICO.xx_hhtrattamento"

            '--- GRIGLIA PRATICHE ENOLOGICHE - PE
            dcPraticheEnologiche.DataSource = dsArti.Tables("TABHHPREN")
            grPraticheEnologiche.DataSource = dcPraticheEnologiche

            'INDICAZIONI RIMANENZE 2019 - MENZIONI TRADIZIONALI - MT
            dcMenzioniTradizionali.DataSource = dsArti.Tables("TABHHMETR")
            grMenzioniTradizionali.DataSource = dcMenzioniTradizionali

            'INDICAZIONI RIMANENZE 2019 - VARIETA - VR
            dcVarieta.DataSource = dsArti.Tables("TABHHVARI")
            grVarieta.DataSource = dcVarieta

            'INDICAZIONI RIMANENZE 2019 - PAESI DI PROVENIENZA - PP
            dcPaesiProvenienza.DataSource = dsArti.Tables("TABHHPAPR")
            grPaesiProvenienza.DataSource = dcPaesiProvenienza


            ' Runs last, after every NTSDbField is set, so that the binding step sees the complete
            ' field list.
            NTSFormAddDataBinding(dcArti, Me)

        Catch Excp As Exception
            GestError(Excp, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

    ''' <summary>
    ''' Step order matters: flags and combos are set up before the data is opened, the data is
    ''' positioned before binding, and locks and visibility are applied after binding so they act on
    ''' bound controls.
    ''' </summary>
    Public Overridable Sub FRM15ARTI_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' bServer is True for every profile except BUSOFFLINE, compared in upper case, so
            ' "busoffline" also counts as offline; it later decides whether Save stays enabled.
            bServer = IIf(UCase(oApp.Profilo) <> "BUSOFFLINE", True, False)
            ' Three option strings are read from the settings, each with its own 15-character
            ' default, and stored on oCleArti cast to CLFMGARTI; the cast throws if oCleArti is
            ' another type, which the Catch reports.
            CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV = oMenu.GetSettingBus("BSMGARTI", "OPZIONI", ".", "PDB_FormHproAbilV", " ", " ", "SNSNNSNSSNNSSSS")
            CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF = oMenu.GetSettingBus("BSMGARTI", "OPZIONI", ".", "PDB_FormHproAbilF", " ", " ", "SNSNNSNSNNNNNNN")
            CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS = oMenu.GetSettingBus("BSMGARTI", "OPZIONI", ".", "PDB_FormHproAbilS", " ", " ", "SSNSSSSSNNSNSNN")
            ' A stored value of any length other than 15, for example a 14-character string, is
            ' replaced by the same default used in the settings call, so later code can rely on
            ' exactly 15 characters.
            If CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV.Length <> 15 Then CType(oCleArti, CLFMGARTI).PDB_FormHproAbilV = "SNSNNSNSSNNSSSS"
            If CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF.Length <> 15 Then CType(oCleArti, CLFMGARTI).PDB_FormHproAbilF = "SNSNNSNSNNNNNNN"
            If CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS.Length <> 15 Then CType(oCleArti, CLFMGARTI).PDB_FormHproAbilS = "SSNSSSSSNNSNSNN"
            '
            CaricaCombo()
            ' Combos must have their value lists before Bindcontrols, so that a bound code such as
            ' "S" can be matched to its display text.
            InitControls()
            '
            oCleArti.strCodart = strICSCodart
            ' If Apri fails the form closes and nothing else runs; Me.Close raises FormClosing,
            ' which calls Salva.
            If Not oCleArti.Apri(DittaCorrente, dsArti) Then
                Me.Close()
                Exit Sub
            End If
            '
            dcArti.DataSource = dsArti.Tables("ARTICO")
            ' Marking the loaded rows unchanged means later row states reflect only the user's
            ' edits, which the restore handler relies on when it checks for an Added row.
            dsArti.AcceptChanges()
            '
            While CLN__STD.NTSCStr(dsArti.Tables("ARTICO").Rows(dcArti.Position).Item("ar_codart")) <> strICSCodart
                dcArti.MoveNext()
            End While
            '
            Bindcontrols()
            ' Bindings are refreshed with False because only the values changed, not the table
            ' schema.
            dcArti.ResetBindings(False)
            PDB_VerificaUM()
            'BLOCCO IL TASTO SALVA SE MI SONO COLLEGATO IN MODALITA FILE
            If Not bServer Then
                tlbSalva.Enabled = False
            End If
            ' Role setup runs before the telematic-key check, so the disabling below is applied
            ' after it and nothing later in this handler re-enables those controls.
            GctlSetRoules()

            ' When BloccaChiaveTelematica returns True for the current article code, the listed
            ' editors and all four grids are disabled.
            If CType(oCleArti, CLFMGARTI).BloccaChiaveTelematica(CLN__STD.NTSCStr(dsArti.Tables("ARTICO").Rows(dcArti.Position).Item("ar_codart"))) Then
                edAr_hhcodcategoria.Enabled = False
                edAr_hhattocert.Enabled = False
                edAr_hhcodclassificazione.Enabled = False
                edAr_hhcodDOPIGP.Enabled = False
                edAr_hhcodebacchus.Enabled = False
                edAr_hhprovenienza.Enabled = False
                edAr_hhorigineuve.Enabled = False
                edAr_hhcodzonaviticola.Enabled = False
                edAr_hhaltrevarieta.Enabled = False
                edAr_hhcodsottozona.Enabled = False
                edAr_hhcodvigna.Enabled = False
                edAr_hhcodcolore.Enabled = False
                edAr_hhcodbiologico.Enabled = False
                edAr_hhannata.Enabled = False
                edAr_hhpercannata.Enabled = False
                edAr_hhmassavolumica.Enabled = False
                edAr_hhcodstatofisico.Enabled = False
                edAr_hhdatacertDOP.Enabled = False
                edAr_hhnumcertDOP.Enabled = False
                grPraticheEnologiche.Enabled = False
                grMenzioniTradizionali.Enabled = False
                grVarieta.Enabled = False
                grPaesiProvenienza.Enabled = False
            End If
            'CONTROLLO IL FLAG ar_geslotti, SE GESTIONE DI LOTTI FISSATA COM S, OK
            'LA DATA DEL CONSORZIO VINO SPARISCE E QUINDI NON OBBLIGATORIA
            If CLN__STD.NTSCStr(dsArti.Tables("ARTICO").Rows(dcArti.Position).Item("ar_geslotti")) = "S" Then
                edAr_hhdatacertDOP.Visible = False
                edAr_hhnumcertDOP.Visible = False
                lbAr_hhdatacertDOP.Visible = False
                lbAr_hhNumcertDOP.Visible = False
            Else
                edAr_hhdatacertDOP.Visible = True
                edAr_hhnumcertDOP.Visible = True
                lbAr_hhdatacertDOP.Visible = True
                lbAr_hhNumcertDOP.Visible = True
            End If

            'APRO LA PRIMA PAGINA DEL TAB CONTROL
            tsArti.SelectedTabPageIndex = 0

            ' The cursor is reset on both the normal path and the error path.
            Me.Cursor = Cursors.Default

        Catch excp As Exception
            Me.Cursor = Cursors.Default
            GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Releases the binding source and the dataset; any exception during disposal is swallowed so
    ''' closing always completes.
    ''' </summary>
    Public Overridable Sub FRM15ARTI_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            dcArti.Dispose()
            dsArti.Dispose()
        Catch

        End Try
    End Sub

    Public Overridable Sub FRM15ARTI_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' A False result from Salva cancels the close and keeps the form open.
        If Not Salva() Then e.Cancel = True
    End Sub

    ''' <summary>
    ''' The result of Salva is not used here; the form stays open whether or not saving succeeded.
    ''' </summary>
    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick

        Try

            Salva()

        Catch Excp As Exception
            GestError(Excp, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

    ''' <summary>
    ''' Restores the article's pending changes through oCleArti.Ripristina at the current position
    ''' and filter.
    ''' </summary>
    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick

        Dim bEliminaRicreaStruttura As Boolean = False
        Dim Risposta As DialogResult

        Try
            ValidaLastControl()
            ' Passing Nothing as sender skips the confirmation and restores at once, so code can
            ' call this handler directly.
            If sender IsNot Nothing Then
                Risposta = oApp.MsgBoxInfoYesNo_DefYes(oApp.Tr(Me, 128569602749918943, "Ripristinare le modifiche apportate?"))
            Else
                Risposta = DialogResult.Yes
            End If
            Select Case Risposta
                Case DialogResult.No
                    Exit Sub

                Case DialogResult.Yes

                    ' When the dataset holds a single new (Added) row, the form's bindings are
                    ' removed before the restore; the flag records this so the Catch can reattach
                    ' them.
                    If dsArti.Tables("ARTICO").Rows.Count = 1 And dsArti.Tables("ARTICO").Rows(0).RowState = DataRowState.Added Then
                        bEliminaRicreaStruttura = True
                        ' Se la griglia in inserimento non è visualizzata considero il caso solo della testata
                        NTSFormClearDataBinding(Me)
                    End If

                    oCleArti.Ripristina(dcArti.Position, dcArti.Filter)

            End Select

        Catch Excp As Exception

            ' Bindings are reattached only when they were removed above, so a failed restore on an
            ' existing record leaves binding as it was.
            If bEliminaRicreaStruttura Then
                NTSFormAddDataBinding(dcArti, Me)
            End If
            GestError(Excp, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Help is opened by simulating the F1 key, so it follows the same path as pressing F1 on
        ' the form.
        SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        If Not Salva() Then Exit Sub
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds four small in-memory tables with a "cod" column stored in ARTICO and a "val" column
    ''' shown to the user, then attaches each to its combo. Codes are only unique within one list:
    ''' "S" means Sfuso in the article-type combo but Vino spumante in the wine-type combo.
    ''' </summary>
    Public Overridable Sub CaricaCombo()
        Dim dtTipoart As New DataTable
        Dim dtTipovino As New DataTable
        Dim dtValorizz As New DataTable
        Dim dtGruppoUva As New DataTable

        Try
            With dtTipoart
                .Columns.Add("cod", GetType(String))
                .Columns.Add("val", GetType(String))
                .Rows.Add(New Object() {"V", "Vendibile"})
                .Rows.Add(New Object() {"F", "Finito"})
                .Rows.Add(New Object() {"S", "Sfuso"})
                .Rows.Add(New Object() {"A", "Altro"})
                .Rows.Add(New Object() {"U", "Uva"})
                .Rows.Add(New Object() {"C", "Fascetta DOCG"})
                ' AcceptChanges leaves the fixed rows in the Unchanged state.
                .AcceptChanges()
            End With
            With cbAr_hhtipoart
                .DataSource = dtTipoart
                .ValueMember = "cod"
                .DisplayMember = "val"
            End With

            With dtGruppoUva
                .Columns.Add("cod", GetType(String))
                .Columns.Add("val", GetType(String))
                .Rows.Add(New Object() {"B", "Bianca"})
                .Rows.Add(New Object() {"C", "Bianca DOC"})
                .Rows.Add(New Object() {"D", "Bianca IGT"})
                .Rows.Add(New Object() {"E", "Bianca Supero"})
                .Rows.Add(New Object() {"F", "Bianca Declassamento"})
                .Rows.Add(New Object() {"R", "Rossa"})
                .Rows.Add(New Object() {"S", "Rossa DOC"})
                .Rows.Add(New Object() {"T", "Rossa IGT"})
                .Rows.Add(New Object() {"U", "Rossa Supero"})
                .Rows.Add(New Object() {"V", "Rossa Declassamento"})
                .AcceptChanges()
            End With
            With cbAr_hhgruppouva
                .DataSource = dtGruppoUva
                .ValueMember = "cod"
                .DisplayMember = "val"
            End With

            With dtTipovino
                .Columns.Add("cod", GetType(String))
                .Columns.Add("val", GetType(String))
                .Rows.Add(New Object() {"N", "Nessuno"})
                .Rows.Add(New Object() {"T", "Vino tranquillo"})
                .Rows.Add(New Object() {"S", "Vino spumante"})
                .AcceptChanges()
            End With
            With cbAr_hhtipovino
                .DataSource = dtTipovino
                .ValueMember = "cod"
                .DisplayMember = "val"
            End With

            With dtValorizz
                .Columns.Add("cod", GetType(String))
                .Columns.Add("val", GetType(String))
                .Rows.Add(New Object() {"N", "Nessuno"})
                .Rows.Add(New Object() {"L", "Listino"})
                .Rows.Add(New Object() {"D", "Distinta base"})
                .AcceptChanges()
            End With
            With cbAr_hhvalorizz
                .DataSource = dtValorizz
                .ValueMember = "cod"
                .DisplayMember = "val"
            End With
        Catch Excp As Exception
            GestError(Excp, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the current row of whichever of the four grids has focus; if none has focus, an
    ''' error message is shown and nothing is deleted.
    ''' </summary>
    Public Overridable Sub tlbRecordCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRecordCancella.ItemClick

        Dim r As DataRow = Nothing
        Dim POSTaMastro As Integer = 0

        Try
            ' Focus decides the target grid: clicking the toolbar while an editor outside the
            ' grids has focus ends here with the message.
            If Not grvPraticheEnologiche.Focused AndAlso Not grvMenzioniTradizionali.Focused AndAlso Not grvVarieta.Focused AndAlso Not grvPaesiProvenienza.Focused Then
                oApp.MsgBoxErr(oApp.Tr(Me, 129055183334459246, "Posizionarsi prima nella griglia e selezionare la riga da cancellare"))
                Exit Sub
            Else
                Me.Cursor = Cursors.WaitCursor

                If grvPraticheEnologiche.Focused Then
                    POSTaMastro = dcPraticheEnologiche.Position
                    ' If NTSDeleteRigaCorrente returns False, the handler exits early; the Finally
                    ' block still resets the cursor.
                    If Not grvPraticheEnologiche.NTSDeleteRigaCorrente(dcPraticheEnologiche, True, r) Then Exit Sub
                    ' After a deletion the grid is scrolled back to its left edge and focus moves
                    ' to the code column, so the user stays on the key field of the next row.
                    grvPraticheEnologiche.LeftCoord = 0
                    grvPraticheEnologiche.FocusedColumn = pe_codhhpe
                End If

                If grvMenzioniTradizionali.Focused Then
                    POSTaMastro = dcMenzioniTradizionali.Position
                    If Not grvMenzioniTradizionali.NTSDeleteRigaCorrente(dcMenzioniTradizionali, True, r) Then Exit Sub
                    grvMenzioniTradizionali.LeftCoord = 0
                    grvMenzioniTradizionali.FocusedColumn = mt_codhhmt
                End If
                If grvVarieta.Focused Then
                    POSTaMastro = dcVarieta.Position
                    If Not grvVarieta.NTSDeleteRigaCorrente(dcVarieta, True, r) Then Exit Sub
                    grvVarieta.LeftCoord = 0
                    grvVarieta.FocusedColumn = vr_codhhvr
                End If
                If grvPaesiProvenienza.Focused Then
                    POSTaMastro = dcPaesiProvenienza.Position
                    If Not grvPaesiProvenienza.NTSDeleteRigaCorrente(dcPaesiProvenienza, True, r) Then Exit Sub
                    grvPaesiProvenienza.LeftCoord = 0
                    grvPaesiProvenienza.FocusedColumn = pp_codhhpp
                End If

            End If
        Catch excp As Exception
            '
            GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Restores the current row of the focused grid through CLFMGARTI.RecordRipristina, bracketed
    ''' by the grid's Before and After steps; with no grid focused, the user gets an error message
    ''' instead.
    ''' </summary>
    Public Overridable Sub tlbRecordRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRecordRipristina.ItemClick

        Try
            If Not grvPraticheEnologiche.Focused AndAlso Not grvMenzioniTradizionali.Focused AndAlso Not grvVarieta.Focused AndAlso Not grvPaesiProvenienza.Focused Then
                oApp.MsgBoxErr(oApp.Tr(Me, 127791222115937500, "Posizionarsi prima nella griglia e selezionare la riga da ripristinare"))
                Exit Sub
            Else

                If grvPraticheEnologiche.Focused Then
                    ' A False result from the Before step stops the handler, and RecordRipristina
                    ' is not called for that grid.
                    If Not grvPraticheEnologiche.NTSRipristinaRigaCorrenteBefore(dcPraticheEnologiche, True) Then Exit Sub
                    ' The first argument picks the grid for RecordRipristina: 1 for practices, 2
                    ' for traditional mentions, 3 for varieties, 4 for countries of origin.
                    ' NTSRipristinaRigaCorrenteAfter runs only when RecordRipristina returns True.
                    If CType(oCleArti, CLFMGARTI).RecordRipristina(1, dcPraticheEnologiche.Position, dcPraticheEnologiche.Filter) Then
                        grvPraticheEnologiche.NTSRipristinaRigaCorrenteAfter()
                    End If
                End If
                If grvMenzioniTradizionali.Focused Then
                    ' Same sequence as the first grid, using index 2 and the traditional-mentions
                    ' binding source's position and filter.
                    If Not grvMenzioniTradizionali.NTSRipristinaRigaCorrenteBefore(dcMenzioniTradizionali, True) Then Exit Sub
                    If CType(oCleArti, CLFMGARTI).RecordRipristina(2, dcMenzioniTradizionali.Position, dcMenzioniTradizionali.Filter) Then
                        grvMenzioniTradizionali.NTSRipristinaRigaCorrenteAfter()
                    End If
                End If
                If grvVarieta.Focused Then
                    If Not grvVarieta.NTSRipristinaRigaCorrenteBefore(dcVarieta, True) Then Exit Sub
                    ' Same sequence for the varieties grid with index 3.
                    If CType(oCleArti, CLFMGARTI).RecordRipristina(3, dcVarieta.Position, dcVarieta.Filter) Then
                        grvVarieta.NTSRipristinaRigaCorrenteAfter()
                    End If
                End If
                If grvPaesiProvenienza.Focused Then
                    If Not grvPaesiProvenienza.NTSRipristinaRigaCorrenteBefore(dcPaesiProvenienza, True) Then Exit Sub
                    ' Same sequence for the countries-of-origin grid with index 4.
                    If CType(oCleArti, CLFMGARTI).RecordRipristina(4, dcPaesiProvenienza.Position, dcPaesiProvenienza.Filter) Then
                        grvPaesiProvenienza.NTSRipristinaRigaCorrenteAfter()
                    End If
                End If

            End If
        Catch excp As Exception
            ' Unlike the delete handler, this one does not change the cursor, so there is nothing
            ' to reset here.
            GestError(excp, Me, "", oApp.InfoError, oApp.ErrorLogFile)
        End Try

    End Sub

End Class
