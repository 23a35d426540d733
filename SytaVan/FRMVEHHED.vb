' Exchanges documents with one customer, chosen from a fixed list. It imports ORDINI from a file
' or exports CONFERME, FATTURE or BOLLE, filtered by year, series, dates and document numbers.
' Init must run before the form loads, because it builds the controls and creates oCleHhed, which
' Load and every option handler call. The registry fields Percorso, NomeFile, Rea, EanDitta and
' the others are shared state. LeggiRegistro reloads them whenever the document kind or the
' customer changes. The toolbar buttons then pass them, with the filters, through Elabora or
' Stampa to the entity's Elabora.
Imports System
Imports System.Data
Imports System.IO
Imports System.Math
Imports System.ComponentModel
Imports Microsoft.VisualBasic

Imports System.Windows.Forms

Imports BaseTypes
Imports BusinessEntities
Imports NTSVariables
Imports NTSBusinessLogic

Imports BNCLEAPP
Imports BNCLEMENU
Imports BNCLEEVNT
Imports BNTABANAZ

Imports SytaVan.CLN__STD
Imports SytaVan.CLN___SQL
Imports SytaVan.CLS__CPAS
Imports SytaVan.CLN__CAL
Imports SytaVan.LIBSQ

Public Class FRMVEHHED
   Inherits FRM__CHIL

   ''' <summary>
   ''' The six Moduli properties shadow the base-class members of the same name and only return the
   ''' private fields below, which nothing in this form reassigns.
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

    Dim Moduli_P As Integer = 1073741823
    Dim ModuliExt_P As Integer = 1024
    Dim ModuliSup_P As Integer = 0
    Dim ModuliSupExt_P As Integer = 0
    Dim ModuliPtn_P As Integer = 0
    Dim ModuliPtnExt_P As Integer = 0

    ''' <summary>
    ''' These registry fields, with Rea, EanDitta, ParIvaCliente, Codpaga, DesPaga, TipoFile,
    ''' ProgrFile and TipiDoc, are passed to each LeggiRegistro call and then to the entity's
    ''' Elabora in the same order; importing orders overwrites NomeFile and clears Percorso until
    ''' the next LeggiRegistro call.
    ''' </summary>
    Public Percorso As String = ""
    Public NomeFile As String = ""
    Public TipoFile As String = ""
    Public TipiDoc As String = ""
    Public ProgrFile As Int32 = 0
    Public NomeFileSec As String = ""
    Public NomeCliente As String = ""
    Public Rea As String = ""
    Public EanDitta As String = ""
    ''' <summary>
    ''' Read after an ORDINI run and shown as it stands in lbStatus.
    ''' </summary>
    Public ordineInserito As String = ""
   Public ParIvaCliente As String = ""
   Public Codpaga As String = ""
   Public DesPaga As String = ""
   ''' <summary>
   ''' Assigned only in Init, so any handler below that touches it needs a successful Init first.
   ''' </summary>
   Public oCleHhed As CLEVEHHED
   Public oCallParams As CLE__CLDP

   Public dcHhxe As New BindingSource()

   Public lInstID As Int32 = -1

   Public Const bsDbAzienda As Boolean = False

   '--------------------------------------------------------------------------------
   Public Overridable Sub FRMVEHHED_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
      ' /* ----------------------------------------------------- */
      Dim tbClienti As DataTable
      tbClienti = New DataTable

      Try
         ' /* ----------------------------------------------------- */
         ' /* Inizializzo Dei Control*/
         ' /* ----------------------------------------------------- */
         InitControls()

         ' An in-memory list of nine customers: cod is the value copied into edPariva, val is the
         ' text shown in the combo.
         tbClienti.Columns.Add("cod", GetType(System.String))
         tbClienti.Columns.Add("val", GetType(System.String))

         tbClienti.Rows.Add("04916380159", "ESSELUNGA")
         tbClienti.Rows.Add("07071700152", "BENNET")
         tbClienti.Rows.Add("01977130473", "CONAD")
         tbClienti.Rows.Add("12683790153", "GS")
         tbClienti.Rows.Add("02036440275", "PAM")
         tbClienti.Rows.Add("05849840151", "RIALTO")
         tbClienti.Rows.Add("01226470993", "SOGEGROSS")
         tbClienti.Rows.Add("07515280159", "UNES")
         tbClienti.Rows.Add("00103530499", "UNICOOP")
         tbClienti.AcceptChanges()

         cbCliente.DataSource = tbClienti
         cbCliente.ValueMember = "cod"
         cbCliente.DisplayMember = "val"
         ' Selecting the first row up front lets NomeCliente and edPariva be read from it straight
         ' away.
         cbCliente.SelectedIndex = 0

         NomeCliente = cbCliente.SelectedItem.ToString
         edPariva.Text = cbCliente.SelectedValue

         ' Start date is day 01 of the current month and end date is that month's last day; in a
         ' 30-day month, for example, DaysInMonth returns 30 and edDatfin becomes 30 of the same
         ' month and year.
         edDatini.Text = IntSetDate(Format(1, "00") & "/" & Format(Today.Month, "00") & "/" & Format(Today.Year, "0000"))
         edDatfin.Text = IntSetDate(System.DateTime.DaysInMonth(Today.Year, Today.Month).ToString & "/" & Format(Today.Month, "00") & "/" & Format(Today.Year, "0000"))
         edAnno.Text = Year(Today).ToString
         edSerie.Text = ""

         ' The FATTURE option is the one left checked, and its registry values are then read
         ' explicitly so Percorso is filled before it is shown.
         opImportaOrdini.Checked = False
         opEsportaConferme.Checked = False
         opEsportaBolle.Checked = False
         opEsportaFatture.Checked = True
         '-------------
         'dropfolder//
         '-------------
         oCleHhed.LeggiRegistro("FATTURE", NomeCliente, Percorso, NomeFile, NomeFileSec, Rea,
                                ParIvaCliente, Codpaga, DesPaga, EanDitta, TipoFile, ProgrFile, TipiDoc)


         edPercorso.Text = Percorso
         ' The default range 0 to 999999999 spans every value the number fields accept, per the
         ' limits set in InitControls.
         edDanumdoc.Text = "0"
         edAnumdoc.Text = "999999999"
         edTrasmessi.Text = "0"

         GctlSetRoules()
      Catch ex As Exception
         GestErr(ex, Me)
      End Try
   End Sub

    '--------------------------------------------------------------------------------
    Public Overridable Sub FRMVEHHED_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
      ' /* ----------------------------------------------------- */

      Try
         ' /* ----------------------------------------------------- */

      Catch
      End Try
    End Sub

   '--------------------------------------------------------------------------------
   Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
      ' /* ----------------------------------------------------- */

      oMenu = Menu
      ' oApp comes from the menu, so Menu must be valid before any oApp use below.
      oApp = oMenu.App
      oCallParams = Param

      ' An empty Ditta falls back to the application's current company.
      If (Ditta <> "") Then
         DittaCorrente = Ditta
      Else
         DittaCorrente = oApp.Ditta
      End If

      GctlTipoDoc = ""

      ' The controls exist only after this call, so Init has to run before Load and InitControls.
      Me.InitializeComponent()
      ' The size reached after building the controls becomes the minimum, so the form cannot
      ' shrink below its laid-out size.
      Me.MinimumSize = Size
      Dim sError As String = ""

      Dim oLib As Object = Nothing
      ' The entity is loaded at run time from the server or network directory; on failure the
      ' error text is shown and Init returns False, leaving oCleHhed unset.
      If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BNVEHHED", "BEVEHHED", oLib, sError) Then
         oApp.MsgBoxErr(oApp.Tr(Me, 128589409211093750, "ERRORE in fase di creazione Entity:" & vbNewLine & "|" & sError & "|"))
         Return False
      End If
      oCleHhed = oLib
      ' The handler is attached before the entity's Init, so events raised during that Init
      ' already reach GestisciEventiEntity.
      AddHandler oCleHhed.RemoteEvent, AddressOf GestisciEventiEntity

      If Not oCleHhed.Init(oApp, NTSScript, oMenu.oCleComm, "TABANAZ") Then
         Return False
      End If

      Return True

   End Function

   '--------------------------------------------------------------------------------
   Public Overridable Sub InitControls()
      ' /* ----------------------------------------------------- */

      InitControlsBeginEndInit(Me, False)

      Try

         ' A missing icon file only leaves a button without its glyph; the inner Try swallows that
         ' error so the parameter setup below still runs.
         Try

            Me.tlbStampa.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\print.png")
            Me.tlbStampaVideo.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\prnscreen.png")
            Me.tlbElabora.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\elabora.png")
            Me.tlbGuida.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\help.png")
            Me.tlbEsci.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\exit.png")

         Catch ex As Exception : End Try

        'If now area filtri
        cbCliente.NTSSetParam(oApp.Tr(Me, 129640284364511718, "CLIENTE"))
        edSerie.NTSSetParam(oMenu, oApp.Tr(Me, 128535054425503906, "Serie"), SerieMaxLen, True)
        ' Both number fields take up to 9 digits in the range 0 to 999999999, the same bounds used
        ' as defaults in Load and in edDanumdoc's handler.
        edDanumdoc.NTSSetParam(oMenu, oApp.Tr(Me, 129055176648091474, "Da Numero documento"), "0", 9, 0, 999999999)
        edAnumdoc.NTSSetParam(oMenu, oApp.Tr(Me, 129055176648091474, "A Numero documento"), "0", 9, 0, 999999999)
        edPariva.NTSSetParam(oMenu, oApp.Tr(Me, 128595426235156250, "Partita IVA"), 16, False)
        opEsportaConferme.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580156250, "Conferme"), "S")
        opImportaOrdini.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580312500, "Ordini"), "S")
        opEsportaFatture.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580156250, "Fatture"), "S")
        opEsportaBolle.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580156250, "Bolle"), "S")
        ' Year is limited to 1900 to 2099; edAnno is converted with NTSCInt before it reaches the
        ' entity.
        edAnno.NTSSetParam(oMenu, oApp.Tr(Me, 129055176609336762, "Anno documenti"), "0", 4, 1900, 2099)
        edDatini.NTSSetParam(oMenu, oApp.Tr(Me, 128644905942858714, "Dalla data"), False)
        edDatfin.NTSSetParam(oMenu, oApp.Tr(Me, 128644905943171696, "alla data"), False)
        edPercorso.NTSSetParam(oMenu, oApp.Tr(Me, 128738065801790000, "Percorso"), 255, True)
        edTrasmessi.NTSSetParam(oMenu, oApp.Tr(Me, 129055176648091474, "A Numero documento"), "0", 9, 0, 999999999)
        ' The path is display-only; it changes only when LeggiRegistro reloads Percorso.
        edPercorso.Enabled = False
         edNomeFile.NTSForzaVisZoom = False

         ' Runs any script hooked to InitControls after the built-in setup, so a script can
         ' override these parameters.
         NTSScriptExec("InitControls", Me)

      Catch ex As Exception : GestErr(ex, Me)
      End Try

      ' /* ----------------------------------------------------- */

      InitControlsBeginEndInit(Me, True)
   End Sub

   '----------------------------------------------------------------------------------
   Public Overridable Sub Bindcontrols()
      ' /* ----------------------------------------------------- */

      Try

         ' Bindings are cleared before being added, so calling Bindcontrols again does not bind a
         ' control twice.
         NTSFormClearDataBinding(Me)

         NTSFormAddDataBinding(dcHhxe, Me)

      Catch ex As Exception : GestErr(ex, Me)
      End Try

   End Sub

   '--------------------------------------------------------------------------------
   Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
      ' /* ----------------------------------------------------- */

      SendKeys.SendWait("{F1}")
   End Sub

    '--------------------------------------------------------------------------------
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
      ' /* ----------------------------------------------------------- */

      Try
         ' /* ----------------------------------------------------------- */

         Me.Close()

         ' /* ----------------------------------------------------------- */
      Catch ex As Exception : GestErr(ex, Me)
      End Try
    End Sub


   '--------------------------------------------------------------------------------
   Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
      ' When importing orders nothing runs unless edNomeFile names an existing file, and no
      ' message is shown; the export kinds need no file. This button passes 1 as the destination
      ' and tlbStampaVideo passes 0.
      Try

         If opImportaOrdini.Checked Then
            If File.Exists(edNomeFile.Text) Then
               Call Stampa(1)
            End If
         Else
            Call Stampa(1)
         End If
      Catch ex As Exception : GestErr(ex, Me) : End Try
   End Sub

   '--------------------------------------------------------------------------------
   Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
      Try
         If opImportaOrdini.Checked Then
            If File.Exists(edNomeFile.Text) Then
               Call Stampa(0)
            End If
         Else
            Call Stampa(0)
         End If
      Catch ex As Exception : GestErr(ex, Me) : End Try
   End Sub

   '--------------------------------------------------------------------------------
   Public Overridable Sub tlbElabora_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbElabora.ItemClick
      ' Same file check as the print buttons, but leads to Elabora, which passes -1 as the
      ' destination.
      Try
         If opImportaOrdini.Checked Then
            If File.Exists(edNomeFile.Text) Then
               Call Elabora()
            End If
         Else
            Call Elabora()
         End If
      Catch ex As Exception : GestErr(ex, Me) : End Try

   End Sub

   '--------------------------------------------------------------------------------
   Public Overridable Sub Elabora()
      Dim tracciato As String = ""
      Dim ordTrasm As Integer = 0
      Dim numOrdCorr As Decimal = 0
      Dim numOrd As Decimal = 0
      Dim numOrdCorr99 As Decimal = 0
      Dim iAppo As Integer = 0

      Try

            ' On import, NomeFile becomes the full path picked in the file dialog and Percorso is
            ' emptied, so the entity receives the file exactly as chosen.
            If opImportaOrdini.Checked Then
               tracciato = "ORDINI"
               NomeFile = edNomeFile.Text
                Percorso = ""
            End If
            If opEsportaConferme.Checked Then
                tracciato = "CONFERME"
            End If
            ' Each test overwrites the one before it. If several options were checked, BOLLE would
            ' win, and if none were, tracciato would be passed empty.
            If opEsportaFatture.Checked Then
                tracciato = "FATTURE"
            End If
            If opEsportaBolle.Checked Then
                tracciato = "BOLLE"
            End If

            lbStatus.Text = "Elaborazione in corso documenti " & tracciato & " ...."
            ' DoEvents lets the status text paint before the long entity call blocks the UI
            ' thread.
            Application.DoEvents()

            ' NTSCInt converts the text fields to numbers; ordTrasm and ordineInserito are read
            ' back after the call as results.
            oCleHhed.Elabora(-1, tracciato, Percorso, NomeFile, NomeFileSec, Rea, ParIvaCliente, Codpaga,
                            DesPaga, NTSCInt(edAnno.Text), edSerie.Text, 0, "01234567890", edDatini.Text, edDatfin.Text,
                            NTSCInt(edDanumdoc.Text),
                            NTSCInt(edAnumdoc.Text), EanDitta, ordTrasm, ordineInserito, TipoFile, ProgrFile,
                            NomeCliente, TipiDoc, edPariva.Text)
            ' For ORDINI the entity's message replaces the status text; for the export kinds the
            ' returned count is shown and copied into edTrasmessi.
            If tracciato = "ORDINI" Then
                    lbStatus.Text = ordineInserito
                Else
                    lbStatus.Text = "Documenti trasmessi: " & ordTrasm.ToString
                    edTrasmessi.Text = ordTrasm.ToString
                End If
                Application.DoEvents()

        Catch ex As Exception : GestErr(ex, Me) : End Try

   End Sub

   '--------------------------------------------------------------------------------
   Public Overridable Sub Stampa(nDestin As Integer)

      '--------------------------------------------------------------------------------
      Dim tracciato As String = ""
      Dim ordTrasm As Integer = 0
      Dim numOrdCorr As Decimal = 0
      Dim numOrd As Decimal = 0
      Dim numOrdCorr99 As Decimal = 0
      Dim iAppo As Integer = 0

      '--------------------------------------------------------------------------------
      Try

            ' Chooses tracciato in the same order as Elabora, so the later options win when
            ' several are checked.
            If opImportaOrdini.Checked Then
                tracciato = "ORDINI"
                NomeFile = edNomeFile.Text
                Percorso = ""
            End If
            If opEsportaConferme.Checked Then
                tracciato = "CONFERME"
            End If
            If opEsportaFatture.Checked Then
                tracciato = "FATTURE"
            End If
            If opEsportaBolle.Checked Then
                tracciato = "BOLLE"
            End If

            ' Reset before the run, so if the entity call throws, edTrasmessi shows 0 rather than
            ' the previous count.
            edTrasmessi.Text = "0"

        lbStatus.Text = "Elaborazione in corso tracciato " & tracciato & " ...."
        Application.DoEvents()

            ' Identical to the call in Elabora except that nDestin, 1 or 0 from the toolbar
            ' buttons, replaces -1.
            oCleHhed.Elabora(nDestin, tracciato, Percorso, NomeFile, NomeFileSec, Rea, ParIvaCliente, Codpaga, DesPaga, NTSCInt(edAnno.Text), edSerie.Text,
                         0, "01234567890", edDatini.Text, edDatfin.Text, NTSCInt(edDanumdoc.Text),
                         NTSCInt(edAnumdoc.Text), EanDitta, ordTrasm, ordineInserito, TipoFile, ProgrFile,
                         NomeCliente, TipiDoc, edPariva.Text)

            lbStatus.Text = "Pronto"
            ' Unlike Elabora, the count is shown for every kind, ORDINI included, and replaces the
            ' earlier status text.
            lbStatus.Text = "Documenti trasmessi: " & ordTrasm.ToString
         edTrasmessi.Text = ordTrasm.ToString

            Application.DoEvents()

      Catch ex As Exception : GestErr(ex, Me) : End Try

   End Sub

   '--------------------------------------------------------------------------------
   Public Overridable Sub edSerie_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edSerie.Validated
      Try
         ' An empty series becomes a single space, so the value later passed to Elabora is never
         ' empty.
         If edSerie.Text = "" Then
            edSerie.Text = " "
         End If
      Catch ex As Exception : GestErr(ex, Me) : End Try
   End Sub

   ''' <summary>
   ''' Checking import loads the ORDINI registry values and turns the filters into a single order
   ''' date and order number by disabling the end fields; unchecking restores the range labels and
   ''' re-enables both end fields.
   ''' </summary>
   Private Sub opImportaOrdini_CheckedChanged(sender As Object, e As EventArgs) Handles opImportaOrdini.CheckedChanged
      If opImportaOrdini.Checked Then
         oCleHhed.LeggiRegistro("ORDINI", NomeCliente, Percorso, NomeFile, NomeFileSec, Rea,
                                ParIvaCliente, Codpaga, DesPaga, EanDitta, TipoFile, ProgrFile, TipiDoc)
         edPercorso.Text = Percorso
         lbDatini.Text = "Data Ordine"
         edDatfin.Enabled = False
         lbDaNumdoc.Text = "Num. Ordine"
         edAnumdoc.Enabled = False
      Else
         lbDatini.Text = "Da/a data "
         edDatfin.Enabled = True
         lbDaNumdoc.Text = "DA/a numero documento"
         edAnumdoc.Enabled = True
      End If
   End Sub

   ''' <summary>
   ''' Only the newly checked option reacts, so each switch of kind triggers one LeggiRegistro call
   ''' for that kind.
   ''' </summary>
   Private Sub opEsportaFatture_Checked(sender As Object, e As EventArgs) Handles opEsportaFatture.CheckedChanged
      If opEsportaFatture.Checked Then
         oCleHhed.LeggiRegistro("FATTURE", NomeCliente, Percorso, NomeFile, NomeFileSec, Rea,
                                ParIvaCliente, Codpaga, DesPaga, EanDitta, TipoFile, ProgrFile, TipiDoc)
         edPercorso.Text = Percorso
      End If
   End Sub

   Private Sub opEsportaBolle_CheckedChanged(sender As Object, e As EventArgs) Handles opEsportaBolle.CheckedChanged
      If opEsportaBolle.Checked Then
         oCleHhed.LeggiRegistro("BOLLE", NomeCliente, Percorso, NomeFile, NomeFileSec, Rea,
                                ParIvaCliente, Codpaga, DesPaga, EanDitta, TipoFile, ProgrFile, TipiDoc)
         edPercorso.Text = Percorso
      End If

   End Sub

   Private Sub opEsportaConferme_CheckedChanged(sender As Object, e As EventArgs) Handles opEsportaConferme.CheckedChanged
      If opEsportaConferme.Checked Then
         oCleHhed.LeggiRegistro("CONFERME", NomeCliente, Percorso, NomeFile, NomeFileSec, Rea,
                                ParIvaCliente, Codpaga, DesPaga, EanDitta, TipoFile, ProgrFile, TipiDoc)
         edPercorso.Text = Percorso
      End If
   End Sub

   Private Sub cmdFile_Click(sender As Object, e As EventArgs) Handles cmdFile.Click
      ' The dialog starts in Percorso, which holds the ORDINI path once that option was chosen;
      ' only one existing file can be picked, and Using disposes the dialog afterwards.
      Using OFD As New OpenFileDialog()

      With OFD
         .CheckFileExists = True
         .CheckPathExists = True
         .InitialDirectory = Percorso
         .Multiselect = False
         .ShowHelp = False
         .ShowReadOnly = False
         .Title = "File ordini"

         If .ShowDialog() = DialogResult.OK Then
            edNomeFile.Text = .FileName
         End If
      End With
      End Using
   End Sub

   Private Sub cbCliente_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbCliente.SelectedIndexChanged
      NomeCliente = cbCliente.SelectedItem.ToString
      edPariva.Text = cbCliente.SelectedValue
      ' A change of chain reloads the registry values of the selected document kind and refreshes
      ' the shown path.
      Dim tracciato As String = "FATTURE"
      ' The later tests win in the same order as Elabora, so the registry is read for the kind
      ' Elabora would use; FATTURE stays when no option is checked.
      If opImportaOrdini.Checked Then tracciato = "ORDINI"
      If opEsportaConferme.Checked Then tracciato = "CONFERME"
      If opEsportaFatture.Checked Then tracciato = "FATTURE"
      If opEsportaBolle.Checked Then tracciato = "BOLLE"
      oCleHhed.LeggiRegistro(tracciato, NomeCliente, Percorso, NomeFile, NomeFileSec, Rea,
                                ParIvaCliente, Codpaga, DesPaga, EanDitta, TipoFile, ProgrFile, TipiDoc)
      edPercorso.Text = Percorso
   End Sub

   Private Sub edDanumdoc_ValidatedAndChanged(sender As Object, e As EventArgs) Handles edDanumdoc.ValidatedAndChanged
      ' Entering a start number above zero makes the end number equal to it, so 25 selects only
      ' document 25; entering 0 or clearing it restores the full range up to 999999999.
      If NTSCInt(edDanumdoc.Text) > 0 Then
         edAnumdoc.Text = edDanumdoc.Text
      Else
         edAnumdoc.Text = "999999999"
      End If
   End Sub

End Class
