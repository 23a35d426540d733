' The declarations and the start that FRM15PAMC's layout pieces (FRM15PAMC.vb, .Designer.vb,
' .MostoVinacciaRaspi.Designer.vb, .Toolbar.Designer.vb) need and no other file holds: the controls they create and Init,
' which the host calls to open the form (it shows the layout; the pieces wire no handlers).
Partial Public Class FRM15PAMC
    Private components As System.ComponentModel.IContainer
    ''' <summary>
    ''' The controls are Public WithEvents, so the host can reach each one by name and any partial
    ''' piece of the class can bind handlers with Handles clauses; assigning another control to a
    ''' field moves those bindings to the new control.
    ''' </summary>
    Public WithEvents pn15Gradi As SytaVan.NTSPanel
    Public WithEvents NtsPanel1 As SytaVan.NTSPanel
    Public WithEvents NtsPanel2 As SytaVan.NTSPanel
    ''' <summary>
    ''' Most settings come as an lbPmc_ label and an edPmc_ edit box with the same suffix, and many
    ''' also have an lbXx_ label. Edit boxes whose names end in cod or codart use NTSTextBoxStr, and
    ''' every other edit box uses NTSTextBoxNum.
    ''' </summary>
    Public WithEvents lbPmc_tipobfpigiatura As SytaVan.NTSLabel
    Public WithEvents lbpmc_codart As SytaVan.NTSLabel
    Public WithEvents edPmc_codart As SytaVan.NTSTextBoxStr
    Public WithEvents edPmc_tipobfpigiatura As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_codart As SytaVan.NTSLabel
    Public WithEvents lbXx_pigiatura As SytaVan.NTSLabel
    Public WithEvents lbPmc_tipobf As SytaVan.NTSLabel
    Public WithEvents lbXx_tipobfpigiatura As SytaVan.NTSLabel
    Public WithEvents edPmc_tipobf As SytaVan.NTSTextBoxNum
    Public WithEvents edPmc_pigiatura As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_tipobf As SytaVan.NTSLabel
    Public WithEvents lbPmc_pigiatura As SytaVan.NTSLabel
    Public WithEvents lbPmc_acquisto As SytaVan.NTSLabel
    Public WithEvents lbXx_acquisto As SytaVan.NTSLabel
    Public WithEvents edPmc_acquisto As SytaVan.NTSTextBoxNum
    ''' <summary>
    ''' The fm fields are NTSGroupBox frames, each followed by the labels, edit boxes and check
    ''' boxes whose names carry its topic (pigiato, vino, feccia2, vinofer, feccia1, mosto,
    ''' vinaccia, mostokg, graspi).
    ''' </summary>
    Public WithEvents fmPigiato As SytaVan.NTSGroupBox
    Public WithEvents lbPmc_pigiatocausalecar As SytaVan.NTSLabel
    Public WithEvents edPmc_pigiatocausalecar As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_pigiatocausalecar As SytaVan.NTSLabel
    Public WithEvents lbPmc_pigiatocausale As SytaVan.NTSLabel
    Public WithEvents edPmc_pigiatocausale As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_pigiatocausale As SytaVan.NTSLabel
    Public WithEvents lbXx_pigiatocod As SytaVan.NTSLabel
    Public WithEvents lbPmc_pigiatocod As SytaVan.NTSLabel
    Public WithEvents edPmc_pigiatocod As SytaVan.NTSTextBoxStr
    Public WithEvents fmVino As SytaVan.NTSGroupBox
    Public WithEvents lbPmc_vinocausale As SytaVan.NTSLabel
    Public WithEvents edPmc_vinocausale As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_vinocausale As SytaVan.NTSLabel
    Public WithEvents lbXx_vinocod As SytaVan.NTSLabel
    Public WithEvents lbPmc_vinocod As SytaVan.NTSLabel
    Public WithEvents edPmc_vinocod As SytaVan.NTSTextBoxStr
    Public WithEvents lbPmc_vinogiorni As SytaVan.NTSLabel
    Public WithEvents edPmc_vinogiorni As SytaVan.NTSTextBoxNum
    Public WithEvents fmFeccia2 As SytaVan.NTSGroupBox
    Public WithEvents lbPmc_feccia2causale As SytaVan.NTSLabel
    Public WithEvents edPmc_feccia2causale As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_feccia2causale As SytaVan.NTSLabel
    Public WithEvents lbXx_feccia2cod As SytaVan.NTSLabel
    Public WithEvents lbPmc_feccia1cod As SytaVan.NTSLabel
    Public WithEvents edPmc_feccia2cod As SytaVan.NTSTextBoxStr
    Public WithEvents lbPmc_feccia2giorni As SytaVan.NTSLabel
    Public WithEvents edPmc_feccia2giorni As SytaVan.NTSTextBoxNum
    Public WithEvents lbPmc_feccia2perc As SytaVan.NTSLabel
    Public WithEvents edPmc_feccia2perc As SytaVan.NTSTextBoxNum
    Public WithEvents fmVinonuovo As SytaVan.NTSGroupBox
    Public WithEvents lbPmc_vinofercausalecar As SytaVan.NTSLabel
    Public WithEvents edPmc_vinofercausalecar As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_vinofercausalecar As SytaVan.NTSLabel
    Public WithEvents lbPmc_vinofercausale As SytaVan.NTSLabel
    Public WithEvents edPmc_vinofercausale As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_vinofercausale As SytaVan.NTSLabel
    Public WithEvents lbXx_vinofercod As SytaVan.NTSLabel
    Public WithEvents lbPmc_vinofercod As SytaVan.NTSLabel
    Public WithEvents edPmc_vinofercod As SytaVan.NTSTextBoxStr
    Public WithEvents lbPmc_vinofergiorni As SytaVan.NTSLabel
    Public WithEvents edPmc_vinofergiorni As SytaVan.NTSTextBoxNum
    Public WithEvents lbPmc_massavol As SytaVan.NTSLabel
    Public WithEvents edPmc_massavol As SytaVan.NTSTextBoxNum
    ''' <summary>
    ''' The check boxes come in two pairs, aggmassavol/aggvasca and aggmassavolmpf/aggvascampf, each
    ''' declared after its own massavol or massavolmpf numeric box.
    ''' </summary>
    Public WithEvents ckPmc_aggmassavol As SytaVan.NTSCheckBox
    Public WithEvents ckPmc_aggvasca As SytaVan.NTSCheckBox
    Public WithEvents fmFeccia1 As SytaVan.NTSGroupBox
    Public WithEvents lbPmc_feccia1causale As SytaVan.NTSLabel
    Public WithEvents edPmc_feccia1causale As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_feccia1causale As SytaVan.NTSLabel
    Public WithEvents lbXx_feccia1cod As SytaVan.NTSLabel
    Public WithEvents lbPmc_fecccia1cod As SytaVan.NTSLabel
    Public WithEvents edPmc_feccia1cod As SytaVan.NTSTextBoxStr
    Public WithEvents lbPmc_feccia1giorni As SytaVan.NTSLabel
    Public WithEvents edPmc_feccia1giorni As SytaVan.NTSTextBoxNum
    Public WithEvents lbPmc_feccia1perc As SytaVan.NTSLabel
    Public WithEvents edPmc_feccia1perc As SytaVan.NTSTextBoxNum
    Public WithEvents fmMPF As SytaVan.NTSGroupBox
    Public WithEvents lbPmc_mostocausalecar As SytaVan.NTSLabel
    Public WithEvents edPmc_mostocausalecar As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_mostocausalecar As SytaVan.NTSLabel
    Public WithEvents lbPmc_mostocausale As SytaVan.NTSLabel
    Public WithEvents edPmc_mostocausale As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_mostocausale As SytaVan.NTSLabel
    Public WithEvents lbXx_mostocod As SytaVan.NTSLabel
    Public WithEvents lbPmc_mostocod As SytaVan.NTSLabel
    Public WithEvents edPmc_mostocod As SytaVan.NTSTextBoxStr
    Public WithEvents lbPmc_mostogiorni As SytaVan.NTSLabel
    Public WithEvents edPmc_mostogiorni As SytaVan.NTSTextBoxNum
    Public WithEvents lbPmc_massavolmpf As SytaVan.NTSLabel
    Public WithEvents edPmc_massavolmpf As SytaVan.NTSTextBoxNum
    Public WithEvents ckPmc_aggmassavolmpf As SytaVan.NTSCheckBox
    Public WithEvents ckPmc_aggvascampf As SytaVan.NTSCheckBox
    Public WithEvents fmVinaccia As SytaVan.NTSGroupBox
    Public WithEvents lbPmc_vinacciacausale As SytaVan.NTSLabel
    Public WithEvents edPmc_vinacciacausale As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_vinacciacausale As SytaVan.NTSLabel
    Public WithEvents lbXx_vinacciacod As SytaVan.NTSLabel
    Public WithEvents lbPmc_vinacciacod As SytaVan.NTSLabel
    Public WithEvents edPmc_vinacciacod As SytaVan.NTSTextBoxStr
    Public WithEvents lbPmc_vinacciagiorni As SytaVan.NTSLabel
    Public WithEvents edPmc_vinacciagiorni As SytaVan.NTSTextBoxNum
    Public WithEvents NtsLabel1 As SytaVan.NTSLabel
    Public WithEvents NtsTextBoxNum1 As SytaVan.NTSTextBoxNum
    Public WithEvents lbPmc_vinacciaperc As SytaVan.NTSLabel
    Public WithEvents edPmc_vinacciaperc As SytaVan.NTSTextBoxNum
    Public WithEvents fmMostoKG As SytaVan.NTSGroupBox
    Public WithEvents lbPmc_mostokgcausalecar As SytaVan.NTSLabel
    Public WithEvents edPmc_mostokgcausalecar As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_mostokgcausalecar As SytaVan.NTSLabel
    Public WithEvents lbPmc_mostokgcausale As SytaVan.NTSLabel
    Public WithEvents edPmc_mostokgcausale As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_mostokgcausale As SytaVan.NTSLabel
    Public WithEvents lbXx_mostokgcod As SytaVan.NTSLabel
    Public WithEvents lbPmc_mostokgcod As SytaVan.NTSLabel
    Public WithEvents edPmc_mostokgcod As SytaVan.NTSTextBoxStr
    Public WithEvents fmRaspi As SytaVan.NTSGroupBox
    Public WithEvents lbPmc_graspicausale As SytaVan.NTSLabel
    Public WithEvents edPmc_graspicausale As SytaVan.NTSTextBoxNum
    Public WithEvents lbXx_graspicausale As SytaVan.NTSLabel
    Public WithEvents lbXx_graspicod As SytaVan.NTSLabel
    Public WithEvents lbPmc_graspicod As SytaVan.NTSLabel
    Public WithEvents edPmc_graspicod As SytaVan.NTSTextBoxStr
    Public WithEvents lbPmc_graspigiorni As SytaVan.NTSLabel
    Public WithEvents edPmc_graspigiorni As SytaVan.NTSTextBoxNum
    Public WithEvents lbPmc_graspiperc As SytaVan.NTSLabel
    Public WithEvents edPmc_graspiperc As SytaVan.NTSTextBoxNum
    ''' <summary>
    ''' NtsBarManager1 and tlbMain carry the toolbar. tlbStrumenti is the only NTSBarSubItem, and
    ''' every other tlb item is an NTSBarButtonItem.
    ''' </summary>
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
    Public WithEvents tlbStrumenti As SytaVan.NTSBarSubItem
    Public WithEvents tlbImpostaStampante As SytaVan.NTSBarButtonItem
    Public WithEvents tlbSimulazione As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampa As SytaVan.NTSBarButtonItem
    Public WithEvents tlbStampavideo As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    ''' <summary>
    ''' The four dock areas are declared with the DevExpress BarDockControl type itself rather than
    ''' a SytaVan wrapper. They are the edges of the form where a bar manager places its bars.
    ''' </summary>
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    ''' <summary>
    ''' The sfecciatura and svinatura settings follow the same lbPmc_/lbXx_/edPmc_ pattern as
    ''' tipobfpigiatura, with numeric edit boxes.
    ''' </summary>
    Public WithEvents lbPmc_tipobfsfecciatura As SytaVan.NTSLabel
    Public WithEvents lbXx_tipobfsfecciatura As SytaVan.NTSLabel
    Public WithEvents edPmc_tipobfsfecciatura As SytaVan.NTSTextBoxNum
    Public WithEvents lbPmc_tipobfsvinatura As SytaVan.NTSLabel
    Public WithEvents lbXx_tipobfsvinatura As SytaVan.NTSLabel
    Public WithEvents edPmc_tipobfsvinatura As SytaVan.NTSTextBoxNum

    ''' <summary>
    ''' Returns True on every path that does not throw. Menu must not be Nothing, because its App
    ''' property is read on the first lines.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        ' oMenu and oApp are set before InitializeComponent runs, so both already hold the menu
        ' and its App while the layout is built.
        oMenu = Menu
        oApp = oMenu.App
        ' In a VB string comparison Nothing counts as empty, so an omitted, empty or Nothing Ditta
        ' all fall back to oApp.Ditta. For example, Init(m, p, "A") keeps "A", while Init(m, p)
        ' takes oApp.Ditta.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        InitializeComponent()
        Return True
    End Function
End Class
