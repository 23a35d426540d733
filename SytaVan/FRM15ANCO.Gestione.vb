Imports SytaVan.CLN__STD

''' <summary>
''' Code of the members' master form (FRM15ANCO), whose designer parts stand in FRM15ANCO.Designer.vb,
''' .Generale.Designer.vb, .vb, .SottoscrizioneNote.Designer.vb and .Toolbar.Designer.vb: the controls, the opening of the entity CLE15ANCO
''' (BE15ANCO), the member chosen by its code, the binding of its record (TABHHSOCI), vineyards
''' (TABHHVISO) and grape totals (TABUVA), and the toolbar jobs the entity offers.
''' </summary>
Partial Public Class FRM15ANCO
    Inherits FRM__CHIL

    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' Panel for the gradi section, created by the designer code.
    ''' </summary>
    Public WithEvents pn15Gradi As SytaVan.NTSPanel
    Public WithEvents pnBottom As SytaVan.NTSPanel
    ''' <summary>
    ''' Tab control holding the member's data pages. AbilitaDati enables it only while a member is
    ''' open, always the opposite of edAn_conto.
    ''' </summary>
    Public WithEvents tsSoci As SytaVan.NTSTabControl
    Public WithEvents NtsTabPage8 As SytaVan.NTSTabPage
    Public WithEvents NtsPanel4 As SytaVan.NTSPanel
    ''' <summary>
    ''' Vineyard grid. ApriConferente sets its DataSource to dcVigneti, so each open shows the
    ''' TABHHVISO rows of the dataset that Apri just built.
    ''' </summary>
    Public WithEvents grVigneti As SytaVan.NTSGrid
    Public WithEvents grvVigneti As SytaVan.NTSGridView
    Public WithEvents vs_conto As SytaVan.NTSGridColumn
    Public WithEvents vs_progr As SytaVan.NTSGridColumn
    Public WithEvents vs_comune As SytaVan.NTSGridColumn
    Public WithEvents vs_istat As SytaVan.NTSGridColumn
    Public WithEvents vs_foglio As SytaVan.NTSGridColumn
    Public WithEvents vs_mappale As SytaVan.NTSGridColumn
    Public WithEvents vs_suptotale As SytaVan.NTSGridColumn
    Public WithEvents vs_supvitata As SytaVan.NTSGridColumn
    Public WithEvents vs_proprio As SytaVan.NTSGridColumn
    Public WithEvents vs_produttivo As SytaVan.NTSGridColumn
    Public WithEvents vs_vigneto As SytaVan.NTSGridColumn
    Public WithEvents vs_annoimpianto As SytaVan.NTSGridColumn
    Public WithEvents vs_codiceuva As SytaVan.NTSGridColumn
    Public WithEvents xx_desuva As SytaVan.NTSGridColumn
    Public WithEvents vs_matricoladoc As SytaVan.NTSGridColumn
    Public WithEvents vs_supdoc As SytaVan.NTSGridColumn
    Public WithEvents vs_qlidoc As SytaVan.NTSGridColumn
    Public WithEvents vs_codiceuva1 As SytaVan.NTSGridColumn
    Public WithEvents xx_desuva1 As SytaVan.NTSGridColumn
    Public WithEvents vs_qlidoc1 As SytaVan.NTSGridColumn
    Public WithEvents vs_codiceuva2 As SytaVan.NTSGridColumn
    Public WithEvents xx_desuva2 As SytaVan.NTSGridColumn
    Public WithEvents vs_qlidoc2 As SytaVan.NTSGridColumn
    Public WithEvents vs_codiceuva3 As SytaVan.NTSGridColumn
    Public WithEvents xx_desuva3 As SytaVan.NTSGridColumn
    Public WithEvents vs_qlidoc3 As SytaVan.NTSGridColumn
    Public WithEvents vs_codiceuva4 As SytaVan.NTSGridColumn
    Public WithEvents xx_desuva4 As SytaVan.NTSGridColumn
    Public WithEvents vs_qlidoc4 As SytaVan.NTSGridColumn
    Public WithEvents vs_codiceuva5 As SytaVan.NTSGridColumn
    Public WithEvents xx_desuva5 As SytaVan.NTSGridColumn
    Public WithEvents vs_qlidoc5 As SytaVan.NTSGridColumn
    Public WithEvents vs_clone As SytaVan.NTSGridColumn
    Public WithEvents vs_pclone As SytaVan.NTSGridColumn
    Public WithEvents vs_clone2 As SytaVan.NTSGridColumn
    Public WithEvents vs_pclone2 As SytaVan.NTSGridColumn
    Public WithEvents vs_clone3 As SytaVan.NTSGridColumn
    Public WithEvents vs_pclone3 As SytaVan.NTSGridColumn
    Public WithEvents vs_clone4 As SytaVan.NTSGridColumn
    Public WithEvents vs_pclone4 As SytaVan.NTSGridColumn
    Public WithEvents vs_clone5 As SytaVan.NTSGridColumn
    Public WithEvents vs_pclone5 As SytaVan.NTSGridColumn
    Public WithEvents vs_innesto As SytaVan.NTSGridColumn
    Public WithEvents vs_tessitura As SytaVan.NTSGridColumn
    Public WithEvents vs_ph As SytaVan.NTSGridColumn
    Public WithEvents vs_carbonati As SytaVan.NTSGridColumn
    Public WithEvents vs_sesto As SytaVan.NTSGridColumn
    Public WithEvents vs_ceppi As SytaVan.NTSGridColumn
    Public WithEvents vs_allevamento As SytaVan.NTSGridColumn
    Public WithEvents vs_esposizione As SytaVan.NTSGridColumn
    Public WithEvents vs_qualita As SytaVan.NTSGridColumn
    Public WithEvents NtsTabPage1 As SytaVan.NTSTabPage
    Public WithEvents NtsPanel1 As SytaVan.NTSPanel
    Public WithEvents lbXx_telef As SytaVan.NTSLabel
    Public WithEvents fmPrecedenti As SytaVan.NTSGroupBox
    Public WithEvents edAn_parivatitolare2 As SytaVan.NTSTextBoxStr
    Public WithEvents edAn_parivatitolare1 As SytaVan.NTSTextBoxStr
    Public WithEvents edAn_codfistitolare2 As SytaVan.NTSTextBoxStr
    Public WithEvents ckAn_pivaver As SytaVan.NTSCheckBox
    Public WithEvents edAn_codfistitolare1 As SytaVan.NTSTextBoxStr
    Public WithEvents lbAn_codfistitolare1 As SytaVan.NTSLabel
    Public WithEvents lbAn_parivatitolare1 As SytaVan.NTSLabel
    Public WithEvents edXx_telef As SytaVan.NTSLabel
    Public WithEvents lbAn_codselez As SytaVan.NTSLabel
    Public WithEvents lbXx_cell As SytaVan.NTSLabel
    Public WithEvents cbAn_codselez As SytaVan.NTSComboBox
    Public WithEvents edAn_cciaa As SytaVan.NTSTextBoxStr
    Public WithEvents lbAn_cciaa As SytaVan.NTSLabel
    Public WithEvents edXx_email As SytaVan.NTSLabel
    Public WithEvents lbXx_email As SytaVan.NTSLabel
    Public WithEvents edXx_faxtlx As SytaVan.NTSLabel
    Public WithEvents lbXx_faxtlx As SytaVan.NTSLabel
    Public WithEvents edXx_cell As SytaVan.NTSLabel
    Public WithEvents NtsTabPage2 As SytaVan.NTSTabPage
    Public WithEvents pnPag2DX As SytaVan.NTSPanel
    Public WithEvents edXx_rappresentante As SytaVan.NTSLabel
    Public WithEvents lbAn_rappresentante As SytaVan.NTSLabel
    Public WithEvents edAn_rappresentante As SytaVan.NTSTextBoxNum
    Public WithEvents pnPag2SX As SytaVan.NTSPanel
    Public WithEvents lbAn_datnasc As SytaVan.NTSLabel
    Public WithEvents edAn_datnasc As SytaVan.NTSTextBoxData
    Public WithEvents lbAn_provnasc As SytaVan.NTSLabel
    Public WithEvents lbAn_cittanasc As SytaVan.NTSLabel
    Public WithEvents edAn_provnasc As SytaVan.NTSTextBoxStr
    Public WithEvents edAn_cittanasc As SytaVan.NTSTextBoxStr
    Public WithEvents lbAn_sesso As SytaVan.NTSLabel
    Public WithEvents cbAn_sesso As SytaVan.NTSComboBox
    Public WithEvents NtsTabPage3 As SytaVan.NTSTabPage
    Public WithEvents pnPag3SX As SytaVan.NTSPanel
    Public WithEvents edAn_scadreimpianto As SytaVan.NTSTextBoxData
    Public WithEvents edAn_prsez As SytaVan.NTSTextBoxStr
    Public WithEvents edAn_supreimpianto As SytaVan.NTSTextBoxNum
    Public WithEvents edAn_suppar As SytaVan.NTSTextBoxNum
    Public WithEvents edAn_suptot As SytaVan.NTSTextBoxNum
    Public WithEvents lnAn_scadreimpianto As SytaVan.NTSLabel
    Public WithEvents lbAn_supreimpianto As SytaVan.NTSLabel
    Public WithEvents lbAn_prsez As SytaVan.NTSLabel
    Public WithEvents lbAn_suppar As SytaVan.NTSLabel
    Public WithEvents lbAn_suptot As SytaVan.NTSLabel
    Public WithEvents NtsTabPage4 As SytaVan.NTSTabPage
    Public WithEvents pnPag4DX As SytaVan.NTSPanel
    Public WithEvents cbAn_penali As SytaVan.NTSComboBox
    Public WithEvents cbAn_premi As SytaVan.NTSComboBox
    Public WithEvents cbAn_conftot As SytaVan.NTSComboBox
    Public WithEvents cbAn_assegno As SytaVan.NTSComboBox
    Public WithEvents lbAn_penali As SytaVan.NTSLabel
    Public WithEvents lbAn_premi As SytaVan.NTSLabel
    Public WithEvents lbAn_conftot As SytaVan.NTSLabel
    Public WithEvents lbAn_assegno As SytaVan.NTSLabel
    Public WithEvents pnPag4SX As SytaVan.NTSPanel
    Public WithEvents cbAn_fattauto As SytaVan.NTSComboBox
    Public WithEvents lbXx_codiva As SytaVan.NTSLabel
    Public WithEvents edAn_codiva As SytaVan.NTSTextBoxNum
    Public WithEvents edAn_capsoc As SytaVan.NTSTextBoxNum
    Public WithEvents edAn_quotaanno As SytaVan.NTSTextBoxNum
    Public WithEvents lbAn_capsoc As SytaVan.NTSLabel
    Public WithEvents lbAn_quotaanno As SytaVan.NTSLabel
    Public WithEvents lbAn_codiva As SytaVan.NTSLabel
    Public WithEvents lbAn_fattauto As SytaVan.NTSLabel
    Public WithEvents NtsTabPage5 As SytaVan.NTSTabPage
    Public WithEvents pnPag5DX As SytaVan.NTSPanel
    Public WithEvents pnPag5SX As SytaVan.NTSPanel
    Public WithEvents cbAn_tipcon As SytaVan.NTSComboBox
    Public WithEvents cbAn_tipsup As SytaVan.NTSComboBox
    Public WithEvents edAn_perc1 As SytaVan.NTSTextBoxNum
    Public WithEvents edAn_datammissione As SytaVan.NTSTextBoxData
    Public WithEvents edAn_Perc2 As SytaVan.NTSTextBoxNum
    Public WithEvents edAn_maxsottoscr As SytaVan.NTSTextBoxNum
    Public WithEvents edAn_sottoscr As SytaVan.NTSTextBoxNum
    Public WithEvents lbAn_perc2 As SytaVan.NTSLabel
    Public WithEvents lbAn_perc1 As SytaVan.NTSLabel
    Public WithEvents lbAn_tipsup As SytaVan.NTSLabel
    Public WithEvents lbAn_tipcon As SytaVan.NTSLabel
    Public WithEvents lbAn_datammissione As SytaVan.NTSLabel
    Public WithEvents lbAn_maxsottoscr As SytaVan.NTSLabel
    Public WithEvents lbAn_sottoscr As SytaVan.NTSLabel
    Public WithEvents NtsTabPage6 As SytaVan.NTSTabPage
    Public WithEvents NtsPanel3 As SytaVan.NTSPanel
    Public WithEvents lbAn_datvar As SytaVan.NTSLabel
    Public WithEvents edAn_datvar As SytaVan.NTSTextBoxData
    Public WithEvents NtsTabPage7 As SytaVan.NTSTabPage
    Public WithEvents NtsPanel2 As SytaVan.NTSPanel
    Public WithEvents edAn_note1 As SytaVan.NTSTextBoxStr
    Public WithEvents edAn_note2 As SytaVan.NTSTextBoxStr
    Public WithEvents edAn_note5 As SytaVan.NTSTextBoxStr
    Public WithEvents edAn_note3 As SytaVan.NTSTextBoxStr
    Public WithEvents edAn_note4 As SytaVan.NTSTextBoxStr
    Public WithEvents pnTop As SytaVan.NTSPanel
    Public WithEvents lbAn_conto As SytaVan.NTSLabel
    ''' <summary>
    ''' Grape summary grid, bound through dcTerreni to TABUVA. InitControls turns off insert and
    ''' delete, so users cannot add or remove its rows. The vineyard delete button calls the
    ''' entity's AggiornaTotaleUVE to update it.
    ''' </summary>
    Public WithEvents grTerreni As SytaVan.NTSGrid
    Public WithEvents grvTerreni As SytaVan.NTSGridView
    Public WithEvents tb_coduva As SytaVan.NTSGridColumn
    Public WithEvents xx_descrizione As SytaVan.NTSGridColumn
    Public WithEvents tb_suptotale As SytaVan.NTSGridColumn
    Public WithEvents tb_supvitata As SytaVan.NTSGridColumn
    Public WithEvents tb_supdoc As SytaVan.NTSGridColumn
    Public WithEvents lbXx_cap As SytaVan.NTSLabel
    Public WithEvents edXx_prov As SytaVan.NTSLabel
    Public WithEvents lbXx_citta As SytaVan.NTSLabel
    Public WithEvents NtsLabel2 As SytaVan.NTSLabel
    Public WithEvents edXx_descr2 As SytaVan.NTSLabel
    Public WithEvents edXx_citta As SytaVan.NTSLabel
    Public WithEvents lbXx_indir As SytaVan.NTSLabel
    Public WithEvents edXx_cap As SytaVan.NTSLabel
    Public WithEvents edXx_descr1 As SytaVan.NTSLabel
    Public WithEvents edXx_indir As SytaVan.NTSLabel
    Public WithEvents lbXx_descr2 As SytaVan.NTSLabel
    Public WithEvents lbXx_descr1 As SytaVan.NTSLabel
    ''' <summary>
    ''' Member code box. It is the one edit box InitControls leaves out of the TABHHSOCI binding,
    ''' because its text is the key used to choose the member. It is enabled only while no member is
    ''' open.
    ''' </summary>
    Public WithEvents edAn_conto As SytaVan.NTSTextBoxNum
    Public WithEvents tlbStampa2 As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampavideo2 As SytaVan.NTSBarButtonItem
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbNuovo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbZoom As SytaVan.NTSBarButtonItem
    Public WithEvents tlbPrimo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbPrecedente As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSuccessivo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbUltimo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRicalcoloRese As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRecordCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRecordRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbStampavideo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl

    ''' <summary>
    ''' Entity created in Init through NTSIstanziaDll. It loads and saves the member and undoes
    ''' vineyard rows. The same instance is handed to the print form, and its RemoteEvent goes to
    ''' GestisciEventiEntity.
    ''' </summary>
    Public oCleAnco As CLE15ANCO
    ''' <summary>
    ''' Call parameters kept from Init. At load, a strParam that converts to a positive number is
    ''' taken as the member code to open at once.
    ''' </summary>
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Dataset filled by oCleAnco.Apri with the TABHHSOCI, TABHHVISO and TABUVA tables.
    ''' ApriConferente resets it to Nothing before each Apri. Salva and the restore button skip
    ''' their work while it is Nothing.
    ''' </summary>
    Public dsAnco As DataSet
    ''' <summary>
    ''' BindingSources created once with the form and re-pointed at each open. dcAnco carries
    ''' TABHHSOCI to the edit controls, dcVigneti carries TABHHVISO to grVigneti, and dcTerreni
    ''' carries TABUVA to grTerreni.
    ''' </summary>
    Public dcAnco As New BindingSource
    Public dcVigneti As New BindingSource
    Public dcTerreni As New BindingSource

    ''' <summary>
    ''' Must run before the form loads, because Load uses oMenu, oCleAnco and the company set here.
    ''' Returns False when the entity cannot be created, with the reason shown, or when the entity's
    ''' own Init fails, with no message from this form.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        ' An empty Ditta means the application's current company is used.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        GctlTipoDoc = ""
        InitializeComponent()
        ' The designer size becomes the minimum, so the window can only be enlarged.
        Me.MinimumSize = Me.Size

        Dim szErrore As String = ""
        Dim oEnti As Object = Nothing
        ' The entity class is loaded by name from the BN15ANCO/BE15ANCO pair, looked up in the
        ' application's server and net folders. On failure, szErrore holds the reason, which the
        ' message shows between bars.
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15ANCO", "BE15ANCO", oEnti, szErrore, False, "", "") Then
            oApp.MsgBoxErr(oApp.Tr(Me, 127791222114375121, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & szErrore & "|"))
            Return False
        End If
        oCleAnco = CType(oEnti, CLE15ANCO)
        ' The handler is attached before the entity's Init runs, so any RemoteEvent raised from
        ' then on reaches GestisciEventiEntity.
        AddHandler oCleAnco.RemoteEvent, AddressOf GestisciEventiEntity
        ' The entity is told its table is TABHHSOCI, the table whose columns the controls are
        ' bound to in InitControls.
        If Not oCleAnco.Init(oApp, oScript, oMenu.oCleComm, "TABHHSOCI", False, "", "") Then Return False
        Return True
    End Function

    ''' <summary>
    ''' Called from Load before GctlSetRoules, so rules are applied to controls that already have
    ''' their lists and field names. Any error goes to GestErr, and the rest of the setup is
    ''' skipped.
    ''' </summary>
    Public Overridable Sub InitControls()
        Try
            InitControlsBeginEndInit(Me, False)
            ' The combos list the codes the entity writes (its defaults) and the selection codes of
            ' the print dialog.
            Codici(cbAn_codselez, "CONF", "SOSP", "DIM", "TRASF", "COSO")
            ' The first choice for sex is a blank code, so a member with no sex recorded still
            ' matches an entry.
            Codici(cbAn_sesso, " ", "M", "F")
            Codici(cbAn_fattauto, "F", "A")
            Codici(cbAn_conftot, "P", "T")
            Codici(cbAn_tipcon, "A", "P")
            Codici(cbAn_tipsup, "P", "T")
            ' The three yes/no combos each get their own S/N table, because Codici builds a new
            ' DataTable on every call.
            For Each cb As NTSComboBox In {cbAn_assegno, cbAn_premi, cbAn_penali}
                Codici(cb, "S", "N")
            Next
            edAn_conto.NTSSetParamTabe(oMenu, oApp.Tr(Me, 128381612052050120, "Codice conferente"), 5)
            grvVigneti.NTSSetParam(oMenu, oApp.Tr(Me, 128381612052050122, "Vigneti"))
            grvTerreni.NTSSetParam(oMenu, oApp.Tr(Me, 128381612052050123, "Riepilogo uve"))
            ' The grape summary is read-only as to rows. Its rows come only from the dataset
            ' loaded by Apri.
            grvTerreni.NTSAllowInsert = False
            grvTerreni.NTSAllowDelete = False
            ' Every edit box and combo is bound to the TABHHSOCI column its name carries (edAn_cciaa:
            ' an_cciaa), and lbXx_codiva to xx_codiva; the labels edXx_* to the member's ANAGRA data.
            For Each c As Control In Controlli(Me, New List(Of Control))
                ' Reflection lets any control type that exposes an NTSDbField property take part,
                ' whatever its class.
                Dim p As Reflection.PropertyInfo = c.GetType.GetProperty("NTSDbField")
                ' Names shorter than three characters are skipped, since Substring(2) would leave
                ' nothing or fail on them.
                If p Is Nothing OrElse c Is edAn_conto OrElse c.Name.Length < 3 Then Continue For
                If Not (c.Name.StartsWith("ed") OrElse c.Name.StartsWith("cb") OrElse c.Name.StartsWith("ck") OrElse c Is lbXx_codiva) Then Continue For
                ' This only sets the field name; the binding itself happens in ApriConferente
                ' through NTSFormAddDataBinding. For example, cbAn_sesso becomes
                ' "tabhhsoci.an_sesso", ckAn_pivaver becomes "tabhhsoci.an_pivaver", and
                ' lbXx_codiva becomes "tabhhsoci.xx_codiva".
                p.SetValue(c, "tabhhsoci." & c.Name.Substring(2).ToLower, Nothing)
            Next
            InitControlsBeginEndInit(Me, True)
            ' The script hook runs after EndInit, so custom code sees the controls fully set up.
            NTSScriptExec("InitControls", Me, Nothing)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Every code is used both as the stored value and as the shown text, so the combo displays the
    ''' raw codes. For example, cbAn_fattauto lists "F" and "A". A new table per combo keeps combos
    ''' from sharing one list and its current position.
    ''' </summary>
    Private Shared Sub Codici(ByVal cb As NTSComboBox, ByVal ParamArray codici() As String)
        Dim dtt As New DataTable
        dtt.Columns.Add("cod", GetType(String))
        dtt.Columns.Add("val", GetType(String))
        For Each s As String In codici
            dtt.Rows.Add(s, s)
        Next
        cb.DataSource = dtt
        cb.ValueMember = "cod"
        cb.DisplayMember = "val"
    End Sub

    ''' <summary>
    ''' Walks the control tree depth first, adding each parent before its children. Panels and tab
    ''' pages are included, but the starting control is not. Results are added to the list passed
    ''' in, and that same list is returned.
    ''' </summary>
    Private Shared Function Controlli(ByVal ctl As Control, ByVal l As List(Of Control)) As List(Of Control)
        For Each c As Control In ctl.Controls
            l.Add(c)
            Controlli(c, l)
        Next
        Return l
    End Function

    ''' <summary>
    ''' Order matters: InitControls sets the field names before GctlSetRoules and before any
    ''' ApriConferente. For example, strParam "125" puts 125 in edAn_conto and opens that member.
    ''' Without a positive code, only the code box is enabled.
    ''' </summary>
    Public Overridable Sub FRM15ANCO_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            InitControls()
            GctlSetRoules()
            If oCallParams IsNot Nothing AndAlso NTSCInt(oCallParams.strParam) > 0 Then
                edAn_conto.Text = NTSCInt(oCallParams.strParam).ToString
                ApriConferente()
            Else
                AbilitaDati(False)
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>The data of the member in edAn_conto (and its vineyards) shown for editing.</summary>
    Public Overridable Function ApriConferente() As Boolean
        Try
            ' Old bindings are removed first, so no control stays tied to the dataset that is
            ' about to be replaced.
            NTSFormClearDataBinding(Me)
            ' The entity learns the code before Apri. NTSCInt turns the box text into the number
            ' Apri looks up.
            oCleAnco.iConto = NTSCInt(edAn_conto.Text)
            ' Clearing dsAnco makes Apri build a fresh dataset instead of reusing the previous
            ' member's one.
            dsAnco = Nothing
            ' On failure, the tabs are disabled and the code box is re-enabled, so another code
            ' can be typed.
            If Not oCleAnco.Apri(DittaCorrente, dsAnco) Then
                oApp.MsgBoxErr(oApp.Tr(Me, 128381612052050121, "Codice conferente inesistente"))
                AbilitaDati(False)
                Return False
            End If
            ' All three sources are re-pointed before the grids and controls are attached. Each
            ' grid goes through its BindingSource rather than straight to the table.
            dcAnco.DataSource = dsAnco.Tables("TABHHSOCI")
            dcVigneti.DataSource = dsAnco.Tables("TABHHVISO")
            dcTerreni.DataSource = dsAnco.Tables("TABUVA")
            grVigneti.DataSource = dcVigneti
            grTerreni.DataSource = dcTerreni
            ' Binding happens only now, when dcAnco has its table. The NTSDbField names set in
            ' InitControls then attach to the TABHHSOCI columns.
            NTSFormAddDataBinding(dcAnco, Me)
            ' These labels are copied once from the first TABHHSOCI row, named after the label.
            ' For example, edXx_cap reads column "xx_cap". They are not bound, so they keep the
            ' values read at open. An empty table makes Rows(0) throw, which lands in GestErr and
            ' returns False.
            For Each lb As NTSLabel In {edXx_descr1, edXx_descr2, edXx_indir, edXx_cap, edXx_citta, edXx_prov, edXx_telef, edXx_cell, edXx_faxtlx, edXx_email, edXx_rappresentante}
                lb.Text = NTSCStr(dsAnco.Tables("TABHHSOCI").Rows(0)(lb.Name.Substring(2).ToLower))
            Next
            ' From here the tabs are editable and the code box is locked while this member stays
            ' open.
            AbilitaDati(True)
            Return True
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Tabs and code box are always set opposite, so exactly one of "choose a member" and "edit the
    ''' member" is possible.
    ''' </summary>
    Private Sub AbilitaDati(ByVal bAbilita As Boolean)
        tsSoci.Enabled = bAbilita
        edAn_conto.Enabled = Not bAbilita
    End Sub

    Private Sub edAn_conto_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles edAn_conto.Validated
        ' Opens only for a positive code that differs from the entity's current one. With iConto
        ' 12, typing 12 again does nothing; typing 15 opens member 15.
        If NTSCInt(edAn_conto.Text) > 0 AndAlso oCleAnco.iConto <> NTSCInt(edAn_conto.Text) Then ApriConferente()
    End Sub

    ''' <summary>Saves the member's data when changed (asking first); False when the user cancels or the save fails.</summary>
    Public Overridable Function Salva(ByVal bChiedi As Boolean) As Boolean
        Try
            ' Runs before the change check.
            ValidaLastControl()
            ' No member loaded, or nothing changed, counts as success, so a close can go ahead.
            If dsAnco Is Nothing OrElse Not oCleAnco.RecordIsChanged Then Return True
            If bChiedi Then
                ' Yes falls through to the save. No returns True without saving, so a close
                ' proceeds and edits are dropped. Cancel returns False, which FormClosing turns
                ' into a cancelled close.
                Select Case oApp.MsgBoxInfoYesNoCancel_DefYes(oApp.Tr(Me, 128381612052050124, "Salvare le modifiche apportate?"))
                    Case DialogResult.No : Return True
                    Case DialogResult.Cancel : Return False
                End Select
            End If
            ' The entity's save result is returned. The toolbar ignores it, and FormClosing acts
            ' on it.
            Return oCleAnco.Salva(False)
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        ' Saves without asking, and the result is not used.
        Salva(False)
    End Sub

    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        ' Reopens the member through ApriConferente, which builds a new dataset. Unsaved edits are
        ' dropped without a question.
        If dsAnco IsNot Nothing Then ApriConferente()
    End Sub

    Public Overridable Sub tlbRecordCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRecordCancella.ItemClick
        Try
            ' Acts on the current vineyard row, whichever grid has focus. With no current row,
            ' nothing happens.
            If dcVigneti.Current Is Nothing Then Exit Sub
            ' DataRow.Delete marks a stored row as Deleted for the next save, and drops a row
            ' still in Added state at once. The entity then recomputes the grape totals.
            CType(dcVigneti.Current, DataRowView).Row.Delete()
            oCleAnco.AggiornaTotaleUVE()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbRecordRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRecordRipristina.ItemClick
        ' Position is -1 when the vineyard source has no rows, so the entity is called only with a
        ' real row index.
        If dcVigneti.Position >= 0 Then oCleAnco.RecordRipristina(dcVigneti.Position, "")
    End Sub

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        NTSCallStandardZoom()
    End Sub

    ''' <summary>The print selection (FRM15ANST) on this member's entity; what it returns is the
    ''' selection of a print whose report this program does not name.</summary>
    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            ' The print form is created by name as a modal form and cast to its class.
            Dim frm As FRM15ANST = CType(NTSNewFormModal("FRM15ANST"), FRM15ANST)
            ' The print form gets no call parameters and the same company as this form.
            frm.Init(oMenu, Nothing, DittaCorrente)
            ' The same entity object is passed, so the print form works on the entity this form
            ' has open.
            frm.oCleAnco = oCleAnco
            frm.ShowDialog(Me)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' A simulated F1 key press raises the help of the focused control.
        SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        ' Close raises FormClosing, which asks whether to save, so no saving happens here.
        Me.Close()
    End Sub

    Public Overridable Sub FRM15ANCO_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles MyBase.FormClosing
        ' Salva(True) asks before saving. A Cancel answer, or a failed save, keeps the form open.
        If Not Salva(True) Then e.Cancel = True
    End Sub
End Class
