Partial Public Class FRM15PAMC
    Inherits SytaVan.FRM__CHIL

#Region "Layout"
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.pn15Gradi = New SytaVan.NTSPanel()
        Me.NtsPanel1 = New SytaVan.NTSPanel()
        Me.NtsPanel2 = New SytaVan.NTSPanel()
        Me.lbPmc_tipobfpigiatura = New SytaVan.NTSLabel()
        Me.lbpmc_codart = New SytaVan.NTSLabel()
        Me.edPmc_codart = New SytaVan.NTSTextBoxStr()
        Me.edPmc_tipobfpigiatura = New SytaVan.NTSTextBoxNum()
        Me.lbXx_codart = New SytaVan.NTSLabel()
        Me.lbXx_pigiatura = New SytaVan.NTSLabel()
        Me.lbPmc_tipobf = New SytaVan.NTSLabel()
        Me.lbXx_tipobfpigiatura = New SytaVan.NTSLabel()
        Me.edPmc_tipobf = New SytaVan.NTSTextBoxNum()
        Me.edPmc_pigiatura = New SytaVan.NTSTextBoxNum()
        Me.lbXx_tipobf = New SytaVan.NTSLabel()
        Me.lbPmc_pigiatura = New SytaVan.NTSLabel()
        Me.lbPmc_acquisto = New SytaVan.NTSLabel()
        Me.lbXx_acquisto = New SytaVan.NTSLabel()
        Me.edPmc_acquisto = New SytaVan.NTSTextBoxNum()
        Me.fmPigiato = New SytaVan.NTSGroupBox()
        Me.lbPmc_pigiatocausalecar = New SytaVan.NTSLabel()
        Me.edPmc_pigiatocausalecar = New SytaVan.NTSTextBoxNum()
        Me.lbXx_pigiatocausalecar = New SytaVan.NTSLabel()
        Me.lbPmc_pigiatocausale = New SytaVan.NTSLabel()
        Me.edPmc_pigiatocausale = New SytaVan.NTSTextBoxNum()
        Me.lbXx_pigiatocausale = New SytaVan.NTSLabel()
        Me.lbXx_pigiatocod = New SytaVan.NTSLabel()
        Me.lbPmc_pigiatocod = New SytaVan.NTSLabel()
        Me.edPmc_pigiatocod = New SytaVan.NTSTextBoxStr()
        Me.fmVino = New SytaVan.NTSGroupBox()
        Me.lbPmc_vinocausale = New SytaVan.NTSLabel()
        Me.edPmc_vinocausale = New SytaVan.NTSTextBoxNum()
        Me.lbXx_vinocausale = New SytaVan.NTSLabel()
        Me.lbXx_vinocod = New SytaVan.NTSLabel()
        Me.lbPmc_vinocod = New SytaVan.NTSLabel()
        Me.edPmc_vinocod = New SytaVan.NTSTextBoxStr()
        Me.lbPmc_vinogiorni = New SytaVan.NTSLabel()
        Me.edPmc_vinogiorni = New SytaVan.NTSTextBoxNum()
        Me.fmFeccia2 = New SytaVan.NTSGroupBox()
        Me.lbPmc_feccia2causale = New SytaVan.NTSLabel()
        Me.edPmc_feccia2causale = New SytaVan.NTSTextBoxNum()
        Me.lbXx_feccia2causale = New SytaVan.NTSLabel()
        Me.lbXx_feccia2cod = New SytaVan.NTSLabel()
        Me.lbPmc_feccia1cod = New SytaVan.NTSLabel()
        Me.edPmc_feccia2cod = New SytaVan.NTSTextBoxStr()
        Me.lbPmc_feccia2giorni = New SytaVan.NTSLabel()
        Me.edPmc_feccia2giorni = New SytaVan.NTSTextBoxNum()
        Me.lbPmc_feccia2perc = New SytaVan.NTSLabel()
        Me.edPmc_feccia2perc = New SytaVan.NTSTextBoxNum()
        Me.fmVinonuovo = New SytaVan.NTSGroupBox()
        Me.lbPmc_vinofercausalecar = New SytaVan.NTSLabel()
        Me.edPmc_vinofercausalecar = New SytaVan.NTSTextBoxNum()
        Me.lbXx_vinofercausalecar = New SytaVan.NTSLabel()
        Me.lbPmc_vinofercausale = New SytaVan.NTSLabel()
        Me.edPmc_vinofercausale = New SytaVan.NTSTextBoxNum()
        Me.lbXx_vinofercausale = New SytaVan.NTSLabel()
        Me.lbXx_vinofercod = New SytaVan.NTSLabel()
        Me.lbPmc_vinofercod = New SytaVan.NTSLabel()
        Me.edPmc_vinofercod = New SytaVan.NTSTextBoxStr()
        Me.lbPmc_vinofergiorni = New SytaVan.NTSLabel()
        Me.edPmc_vinofergiorni = New SytaVan.NTSTextBoxNum()
        Me.lbPmc_massavol = New SytaVan.NTSLabel()
        Me.edPmc_massavol = New SytaVan.NTSTextBoxNum()
        Me.ckPmc_aggmassavol = New SytaVan.NTSCheckBox()
        Me.ckPmc_aggvasca = New SytaVan.NTSCheckBox()
        Me.fmFeccia1 = New SytaVan.NTSGroupBox()
        Me.lbPmc_feccia1causale = New SytaVan.NTSLabel()
        Me.edPmc_feccia1causale = New SytaVan.NTSTextBoxNum()
        Me.lbXx_feccia1causale = New SytaVan.NTSLabel()
        Me.lbXx_feccia1cod = New SytaVan.NTSLabel()
        Me.lbPmc_fecccia1cod = New SytaVan.NTSLabel()
        Me.edPmc_feccia1cod = New SytaVan.NTSTextBoxStr()
        Me.lbPmc_feccia1giorni = New SytaVan.NTSLabel()
        Me.edPmc_feccia1giorni = New SytaVan.NTSTextBoxNum()
        Me.lbPmc_feccia1perc = New SytaVan.NTSLabel()
        Me.edPmc_feccia1perc = New SytaVan.NTSTextBoxNum()
        Me.fmMPF = New SytaVan.NTSGroupBox()
        Me.lbPmc_mostocausalecar = New SytaVan.NTSLabel()
        Me.edPmc_mostocausalecar = New SytaVan.NTSTextBoxNum()
        Me.lbXx_mostocausalecar = New SytaVan.NTSLabel()
        Me.lbPmc_mostocausale = New SytaVan.NTSLabel()
        Me.edPmc_mostocausale = New SytaVan.NTSTextBoxNum()
        Me.lbXx_mostocausale = New SytaVan.NTSLabel()
        Me.lbXx_mostocod = New SytaVan.NTSLabel()
        Me.lbPmc_mostocod = New SytaVan.NTSLabel()
        Me.edPmc_mostocod = New SytaVan.NTSTextBoxStr()
        Me.lbPmc_mostogiorni = New SytaVan.NTSLabel()
        Me.edPmc_mostogiorni = New SytaVan.NTSTextBoxNum()
        Me.lbPmc_massavolmpf = New SytaVan.NTSLabel()
        Me.edPmc_massavolmpf = New SytaVan.NTSTextBoxNum()
        Me.ckPmc_aggmassavolmpf = New SytaVan.NTSCheckBox()
        Me.ckPmc_aggvascampf = New SytaVan.NTSCheckBox()
        Me.fmVinaccia = New SytaVan.NTSGroupBox()
        Me.lbPmc_vinacciacausale = New SytaVan.NTSLabel()
        Me.edPmc_vinacciacausale = New SytaVan.NTSTextBoxNum()
        Me.lbXx_vinacciacausale = New SytaVan.NTSLabel()
        Me.lbXx_vinacciacod = New SytaVan.NTSLabel()
        Me.lbPmc_vinacciacod = New SytaVan.NTSLabel()
        Me.edPmc_vinacciacod = New SytaVan.NTSTextBoxStr()
        Me.lbPmc_vinacciagiorni = New SytaVan.NTSLabel()
        Me.edPmc_vinacciagiorni = New SytaVan.NTSTextBoxNum()
        Me.NtsLabel1 = New SytaVan.NTSLabel()
        Me.NtsTextBoxNum1 = New SytaVan.NTSTextBoxNum()
        Me.lbPmc_vinacciaperc = New SytaVan.NTSLabel()
        Me.edPmc_vinacciaperc = New SytaVan.NTSTextBoxNum()
        Me.fmMostoKG = New SytaVan.NTSGroupBox()
        Me.lbPmc_mostokgcausalecar = New SytaVan.NTSLabel()
        Me.edPmc_mostokgcausalecar = New SytaVan.NTSTextBoxNum()
        Me.lbXx_mostokgcausalecar = New SytaVan.NTSLabel()
        Me.lbPmc_mostokgcausale = New SytaVan.NTSLabel()
        Me.edPmc_mostokgcausale = New SytaVan.NTSTextBoxNum()
        Me.lbXx_mostokgcausale = New SytaVan.NTSLabel()
        Me.lbXx_mostokgcod = New SytaVan.NTSLabel()
        Me.lbPmc_mostokgcod = New SytaVan.NTSLabel()
        Me.edPmc_mostokgcod = New SytaVan.NTSTextBoxStr()
        Me.fmRaspi = New SytaVan.NTSGroupBox()
        Me.lbPmc_graspicausale = New SytaVan.NTSLabel()
        Me.edPmc_graspicausale = New SytaVan.NTSTextBoxNum()
        Me.lbXx_graspicausale = New SytaVan.NTSLabel()
        Me.lbXx_graspicod = New SytaVan.NTSLabel()
        Me.lbPmc_graspicod = New SytaVan.NTSLabel()
        Me.edPmc_graspicod = New SytaVan.NTSTextBoxStr()
        Me.lbPmc_graspigiorni = New SytaVan.NTSLabel()
        Me.edPmc_graspigiorni = New SytaVan.NTSTextBoxNum()
        Me.lbPmc_graspiperc = New SytaVan.NTSLabel()
        Me.edPmc_graspiperc = New SytaVan.NTSTextBoxNum()
        Me.NtsBarManager1 = New SytaVan.NTSBarManager()
        Me.tlbMain = New SytaVan.NTSBar()
        Me.tlbNuovo = New SytaVan.NTSBarButtonItem()
        Me.tlbSalva = New SytaVan.NTSBarButtonItem()
        Me.tlbRipristina = New SytaVan.NTSBarButtonItem()
        Me.tlbCancella = New SytaVan.NTSBarButtonItem()
        Me.tlbZoom = New SytaVan.NTSBarButtonItem()
        Me.tlbPrimo = New SytaVan.NTSBarButtonItem()
        Me.tlbPrecedente = New SytaVan.NTSBarButtonItem()
        Me.tlbSuccessivo = New SytaVan.NTSBarButtonItem()
        Me.tlbUltimo = New SytaVan.NTSBarButtonItem()
        Me.tlbStrumenti = New SytaVan.NTSBarSubItem()
        Me.tlbImpostaStampante = New SytaVan.NTSBarButtonItem()
        Me.tlbSimulazione = New SytaVan.NTSBarButtonItem()
        Me.tlbStampa = New SytaVan.NTSBarButtonItem()
        Me.tlbStampavideo = New SytaVan.NTSBarButtonItem()
        Me.tlbGuida = New SytaVan.NTSBarButtonItem()
        Me.tlbEsci = New SytaVan.NTSBarButtonItem()
        Me.barDockControlTop = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlBottom = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlLeft = New DevExpress.XtraBars.BarDockControl()
        Me.barDockControlRight = New DevExpress.XtraBars.BarDockControl()
        Me.lbPmc_tipobfsfecciatura = New SytaVan.NTSLabel()
        Me.lbXx_tipobfsfecciatura = New SytaVan.NTSLabel()
        Me.edPmc_tipobfsfecciatura = New SytaVan.NTSTextBoxNum()
        Me.lbPmc_tipobfsvinatura = New SytaVan.NTSLabel()
        Me.lbXx_tipobfsvinatura = New SytaVan.NTSLabel()
        Me.edPmc_tipobfsvinatura = New SytaVan.NTSTextBoxNum()
        CType(Me.dttSmartArt, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pn15Gradi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pn15Gradi.SuspendLayout()
        CType(Me.NtsPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel1.SuspendLayout()
        CType(Me.NtsPanel2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.NtsPanel2.SuspendLayout()
        CType(Me.edPmc_codart.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_tipobfpigiatura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_tipobf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_pigiatura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_acquisto.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmPigiato, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmPigiato.SuspendLayout()
        CType(Me.edPmc_pigiatocausalecar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_pigiatocausale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_pigiatocod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmVino, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmVino.SuspendLayout()
        CType(Me.edPmc_vinocausale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_vinocod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_vinogiorni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmFeccia2, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmFeccia2.SuspendLayout()
        CType(Me.edPmc_feccia2causale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_feccia2cod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_feccia2giorni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_feccia2perc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmVinonuovo, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmVinonuovo.SuspendLayout()
        CType(Me.edPmc_vinofercausalecar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_vinofercausale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_vinofercod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_vinofergiorni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_massavol.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckPmc_aggmassavol.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckPmc_aggvasca.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmFeccia1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmFeccia1.SuspendLayout()
        CType(Me.edPmc_feccia1causale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_feccia1cod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_feccia1giorni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_feccia1perc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmMPF, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmMPF.SuspendLayout()
        CType(Me.edPmc_mostocausalecar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_mostocausale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_mostocod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_mostogiorni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_massavolmpf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckPmc_aggmassavolmpf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ckPmc_aggvascampf.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmVinaccia, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmVinaccia.SuspendLayout()
        CType(Me.edPmc_vinacciacausale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_vinacciacod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_vinacciagiorni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsTextBoxNum1.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_vinacciaperc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmMostoKG, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmMostoKG.SuspendLayout()
        CType(Me.edPmc_mostokgcausalecar.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_mostokgcausale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_mostokgcod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.fmRaspi, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.fmRaspi.SuspendLayout()
        CType(Me.edPmc_graspicausale.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_graspicod.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_graspigiorni.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_graspiperc.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NtsBarManager1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_tipobfsfecciatura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.edPmc_tipobfsvinatura.Properties, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'pn15Gradi
        '
        Me.pn15Gradi.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.pn15Gradi.Appearance.Options.UseBackColor = True
        Me.pn15Gradi.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.pn15Gradi.Controls.Add(Me.NtsPanel1)
        Me.pn15Gradi.Controls.Add(Me.fmVino)
        Me.pn15Gradi.Controls.Add(Me.fmFeccia2)
        Me.pn15Gradi.Controls.Add(Me.fmVinonuovo)
        Me.pn15Gradi.Controls.Add(Me.fmFeccia1)
        Me.pn15Gradi.Controls.Add(Me.fmMPF)
        Me.pn15Gradi.Controls.Add(Me.fmVinaccia)
        Me.pn15Gradi.Controls.Add(Me.fmMostoKG)
        Me.pn15Gradi.Controls.Add(Me.fmRaspi)
        Me.pn15Gradi.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pn15Gradi.Location = New System.Drawing.Point(0, 29)
        Me.pn15Gradi.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.pn15Gradi.Name = "pn15Gradi"
        Me.pn15Gradi.Size = New System.Drawing.Size(1338, 663)
        '
        'NtsPanel1
        '
        Me.NtsPanel1.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsPanel1.Appearance.Options.UseBackColor = True
        Me.NtsPanel1.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NtsPanel1.Controls.Add(Me.NtsPanel2)
        Me.NtsPanel1.Controls.Add(Me.edPmc_pigiatocausalecar)
        Me.NtsPanel1.Controls.Add(Me.fmPigiato)
        Me.NtsPanel1.Controls.Add(Me.lbXx_pigiatocausalecar)
        Me.NtsPanel1.Controls.Add(Me.lbXx_pigiatocausale)
        Me.NtsPanel1.Controls.Add(Me.lbPmc_pigiatocausale)
        Me.NtsPanel1.Controls.Add(Me.edPmc_pigiatocod)
        Me.NtsPanel1.Controls.Add(Me.edPmc_pigiatocausale)
        Me.NtsPanel1.Controls.Add(Me.lbPmc_pigiatocod)
        Me.NtsPanel1.Controls.Add(Me.lbXx_pigiatocod)
        Me.NtsPanel1.Location = New System.Drawing.Point(7, -1)
        Me.NtsPanel1.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.NtsPanel1.Name = "NtsPanel1"
        Me.NtsPanel1.Size = New System.Drawing.Size(1325, 161)
        '
        'NtsPanel2
        '
        Me.NtsPanel2.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.NtsPanel2.Appearance.Options.UseBackColor = True
        Me.NtsPanel2.BorderStyle = DevExpress.XtraEditors.Controls.BorderStyles.NoBorder
        Me.NtsPanel2.Controls.Add(Me.lbpmc_codart)
        Me.NtsPanel2.Controls.Add(Me.edPmc_codart)
        Me.NtsPanel2.Controls.Add(Me.lbXx_codart)
        Me.NtsPanel2.Controls.Add(Me.lbXx_pigiatura)
        Me.NtsPanel2.Controls.Add(Me.lbPmc_tipobf)
        Me.NtsPanel2.Controls.Add(Me.edPmc_tipobf)
        Me.NtsPanel2.Controls.Add(Me.edPmc_pigiatura)
        Me.NtsPanel2.Controls.Add(Me.lbXx_tipobf)
        Me.NtsPanel2.Controls.Add(Me.lbPmc_pigiatura)
        Me.NtsPanel2.Controls.Add(Me.lbPmc_acquisto)
        Me.NtsPanel2.Controls.Add(Me.lbXx_acquisto)
        Me.NtsPanel2.Controls.Add(Me.edPmc_acquisto)
        Me.NtsPanel2.Location = New System.Drawing.Point(-1, 6)
        Me.NtsPanel2.Margin = New System.Windows.Forms.Padding(7, 6, 7, 6)
        Me.NtsPanel2.Name = "NtsPanel2"
        Me.NtsPanel2.Size = New System.Drawing.Size(677, 149)
        '
        'lbPmc_tipobfpigiatura
        '
        Me.lbPmc_tipobfpigiatura.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_tipobfpigiatura.Location = New System.Drawing.Point(4, 24)
        Me.lbPmc_tipobfpigiatura.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_tipobfpigiatura.Name = "lbPmc_tipobfpigiatura"
        Me.lbPmc_tipobfpigiatura.Size = New System.Drawing.Size(124, 20)
        Me.lbPmc_tipobfpigiatura.Text = "Tipo bolla/ft. pigiatura"
        Me.lbPmc_tipobfpigiatura.UseMnemonic = False
        '
        'lbpmc_codart
        '
        Me.lbpmc_codart.BackColor = System.Drawing.Color.Transparent
        Me.lbpmc_codart.Location = New System.Drawing.Point(5, 14)
        Me.lbpmc_codart.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbpmc_codart.Name = "lbpmc_codart"
        Me.lbpmc_codart.Size = New System.Drawing.Size(61, 13)
        Me.lbpmc_codart.Text = "Codice Uva"
        Me.lbpmc_codart.UseMnemonic = False
        '
        'edPmc_codart
        '
        Me.edPmc_codart.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_codart.EditValue = ""
        Me.edPmc_codart.Location = New System.Drawing.Point(137, 11)
        Me.edPmc_codart.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_codart.Name = "edPmc_codart"
        Me.edPmc_codart.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_codart.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_codart.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_codart.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.edPmc_codart.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_codart.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_codart.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_codart.Properties.MaxLength = 65536
        Me.edPmc_codart.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_codart.Size = New System.Drawing.Size(142, 20)
        '
        'edPmc_tipobfpigiatura
        '
        Me.edPmc_tipobfpigiatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_tipobfpigiatura.EditValue = "0"
        Me.edPmc_tipobfpigiatura.Location = New System.Drawing.Point(140, 24)
        Me.edPmc_tipobfpigiatura.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_tipobfpigiatura.Name = "edPmc_tipobfpigiatura"
        Me.edPmc_tipobfpigiatura.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_tipobfpigiatura.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_tipobfpigiatura.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_tipobfpigiatura.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_tipobfpigiatura.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_tipobfpigiatura.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_tipobfpigiatura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_tipobfpigiatura.Properties.MaxLength = 65536
        Me.edPmc_tipobfpigiatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_tipobfpigiatura.Size = New System.Drawing.Size(92, 20)
        '
        'lbXx_codart
        '
        Me.lbXx_codart.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_codart.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_codart.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_codart.Location = New System.Drawing.Point(290, 9)
        Me.lbXx_codart.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_codart.Name = "lbXx_codart"
        Me.lbXx_codart.Size = New System.Drawing.Size(379, 24)
        Me.lbXx_codart.UseMnemonic = False
        '
        'lbXx_pigiatura
        '
        Me.lbXx_pigiatura.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_pigiatura.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_pigiatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_pigiatura.Location = New System.Drawing.Point(290, 119)
        Me.lbXx_pigiatura.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_pigiatura.Name = "lbXx_pigiatura"
        Me.lbXx_pigiatura.Size = New System.Drawing.Size(379, 23)
        Me.lbXx_pigiatura.UseMnemonic = False
        '
        'lbPmc_tipobf
        '
        Me.lbPmc_tipobf.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_tipobf.Location = New System.Drawing.Point(5, 42)
        Me.lbPmc_tipobf.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_tipobf.Name = "lbPmc_tipobf"
        Me.lbPmc_tipobf.Size = New System.Drawing.Size(120, 13)
        Me.lbPmc_tipobf.Text = "Tipo bolla/ft. carico uva"
        Me.lbPmc_tipobf.UseMnemonic = False
        '
        'lbXx_tipobfpigiatura
        '
        Me.lbXx_tipobfpigiatura.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_tipobfpigiatura.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_tipobfpigiatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_tipobfpigiatura.Location = New System.Drawing.Point(240, 24)
        Me.lbXx_tipobfpigiatura.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_tipobfpigiatura.Name = "lbXx_tipobfpigiatura"
        Me.lbXx_tipobfpigiatura.Size = New System.Drawing.Size(380, 20)
        Me.lbXx_tipobfpigiatura.UseMnemonic = False
        '
        'edPmc_tipobf
        '
        Me.edPmc_tipobf.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_tipobf.EditValue = "0"
        Me.edPmc_tipobf.Location = New System.Drawing.Point(137, 40)
        Me.edPmc_tipobf.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_tipobf.Name = "edPmc_tipobf"
        Me.edPmc_tipobf.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_tipobf.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_tipobf.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_tipobf.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_tipobf.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_tipobf.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_tipobf.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_tipobf.Properties.MaxLength = 65536
        Me.edPmc_tipobf.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_tipobf.Size = New System.Drawing.Size(91, 20)
        '
        'edPmc_pigiatura
        '
        Me.edPmc_pigiatura.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_pigiatura.EditValue = "0"
        Me.edPmc_pigiatura.Location = New System.Drawing.Point(137, 121)
        Me.edPmc_pigiatura.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_pigiatura.Name = "edPmc_pigiatura"
        Me.edPmc_pigiatura.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_pigiatura.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_pigiatura.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_pigiatura.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_pigiatura.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_pigiatura.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_pigiatura.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_pigiatura.Properties.MaxLength = 65536
        Me.edPmc_pigiatura.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_pigiatura.Size = New System.Drawing.Size(91, 20)
        '
        'lbXx_tipobf
        '
        Me.lbXx_tipobf.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_tipobf.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_tipobf.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_tipobf.Location = New System.Drawing.Point(290, 38)
        Me.lbXx_tipobf.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_tipobf.Name = "lbXx_tipobf"
        Me.lbXx_tipobf.Size = New System.Drawing.Size(379, 23)
        Me.lbXx_tipobf.UseMnemonic = False
        '
        'lbPmc_pigiatura
        '
        Me.lbPmc_pigiatura.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_pigiatura.Location = New System.Drawing.Point(5, 123)
        Me.lbPmc_pigiatura.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_pigiatura.Name = "lbPmc_pigiatura"
        Me.lbPmc_pigiatura.Size = New System.Drawing.Size(107, 13)
        Me.lbPmc_pigiatura.Text = "Causale pigiatura (S)"
        Me.lbPmc_pigiatura.UseMnemonic = False
        '
        'lbPmc_acquisto
        '
        Me.lbPmc_acquisto.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_acquisto.Location = New System.Drawing.Point(5, 95)
        Me.lbPmc_acquisto.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_acquisto.Name = "lbPmc_acquisto"
        Me.lbPmc_acquisto.Size = New System.Drawing.Size(127, 13)
        Me.lbPmc_acquisto.Text = "Causale acquisto uva (C)"
        Me.lbPmc_acquisto.UseMnemonic = False
        '
        'lbXx_acquisto
        '
        Me.lbXx_acquisto.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_acquisto.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_acquisto.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_acquisto.Location = New System.Drawing.Point(290, 91)
        Me.lbXx_acquisto.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_acquisto.Name = "lbXx_acquisto"
        Me.lbXx_acquisto.Size = New System.Drawing.Size(379, 25)
        Me.lbXx_acquisto.UseMnemonic = False
        '
        'edPmc_acquisto
        '
        Me.edPmc_acquisto.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_acquisto.EditValue = "0"
        Me.edPmc_acquisto.Location = New System.Drawing.Point(137, 93)
        Me.edPmc_acquisto.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_acquisto.Name = "edPmc_acquisto"
        Me.edPmc_acquisto.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_acquisto.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_acquisto.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_acquisto.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_acquisto.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_acquisto.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_acquisto.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_acquisto.Properties.MaxLength = 65536
        Me.edPmc_acquisto.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_acquisto.Size = New System.Drawing.Size(91, 20)
        '
        'fmPigiato
        '
        Me.fmPigiato.AllowDrop = True
        Me.fmPigiato.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmPigiato.Appearance.Options.UseBackColor = True
        Me.fmPigiato.Controls.Add(Me.lbPmc_tipobfsvinatura)
        Me.fmPigiato.Controls.Add(Me.lbXx_tipobfsvinatura)
        Me.fmPigiato.Controls.Add(Me.edPmc_tipobfsvinatura)
        Me.fmPigiato.Controls.Add(Me.lbPmc_tipobfsfecciatura)
        Me.fmPigiato.Controls.Add(Me.lbXx_tipobfsfecciatura)
        Me.fmPigiato.Controls.Add(Me.edPmc_tipobfsfecciatura)
        Me.fmPigiato.Controls.Add(Me.lbPmc_tipobfpigiatura)
        Me.fmPigiato.Controls.Add(Me.lbPmc_pigiatocausalecar)
        Me.fmPigiato.Controls.Add(Me.lbXx_tipobfpigiatura)
        Me.fmPigiato.Controls.Add(Me.edPmc_tipobfpigiatura)
        Me.fmPigiato.Location = New System.Drawing.Point(682, 9)
        Me.fmPigiato.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.fmPigiato.Name = "fmPigiato"
        Me.fmPigiato.Size = New System.Drawing.Size(637, 146)
        Me.fmPigiato.Text = "TIPI BOLLA/FATTURA"
        '
        'lbPmc_pigiatocausalecar
        '
        Me.lbPmc_pigiatocausalecar.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_pigiatocausalecar.Location = New System.Drawing.Point(4, 144)
        Me.lbPmc_pigiatocausalecar.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_pigiatocausalecar.Name = "lbPmc_pigiatocausalecar"
        Me.lbPmc_pigiatocausalecar.Size = New System.Drawing.Size(72, 20)
        Me.lbPmc_pigiatocausalecar.Text = "Causale (C)"
        Me.lbPmc_pigiatocausalecar.UseMnemonic = False
        Me.lbPmc_pigiatocausalecar.Visible = False
        '
        'edPmc_pigiatocausalecar
        '
        Me.edPmc_pigiatocausalecar.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_pigiatocausalecar.EditValue = "0"
        Me.edPmc_pigiatocausalecar.Location = New System.Drawing.Point(764, 148)
        Me.edPmc_pigiatocausalecar.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_pigiatocausalecar.Name = "edPmc_pigiatocausalecar"
        Me.edPmc_pigiatocausalecar.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_pigiatocausalecar.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_pigiatocausalecar.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_pigiatocausalecar.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_pigiatocausalecar.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_pigiatocausalecar.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_pigiatocausalecar.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_pigiatocausalecar.Properties.MaxLength = 65536
        Me.edPmc_pigiatocausalecar.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_pigiatocausalecar.Size = New System.Drawing.Size(84, 20)
        Me.edPmc_pigiatocausalecar.Visible = False
        '
        'lbXx_pigiatocausalecar
        '
        Me.lbXx_pigiatocausalecar.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_pigiatocausalecar.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_pigiatocausalecar.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_pigiatocausalecar.Location = New System.Drawing.Point(924, 100)
        Me.lbXx_pigiatocausalecar.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_pigiatocausalecar.Name = "lbXx_pigiatocausalecar"
        Me.lbXx_pigiatocausalecar.Size = New System.Drawing.Size(396, 20)
        Me.lbXx_pigiatocausalecar.UseMnemonic = False
        Me.lbXx_pigiatocausalecar.Visible = False
        '
        'lbPmc_pigiatocausale
        '
        Me.lbPmc_pigiatocausale.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_pigiatocausale.Location = New System.Drawing.Point(704, 148)
        Me.lbPmc_pigiatocausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_pigiatocausale.Name = "lbPmc_pigiatocausale"
        Me.lbPmc_pigiatocausale.Size = New System.Drawing.Size(68, 20)
        Me.lbPmc_pigiatocausale.Text = "Causale (S)"
        Me.lbPmc_pigiatocausale.UseMnemonic = False
        Me.lbPmc_pigiatocausale.Visible = False
        '
        'edPmc_pigiatocausale
        '
        Me.edPmc_pigiatocausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_pigiatocausale.EditValue = "0"
        Me.edPmc_pigiatocausale.Location = New System.Drawing.Point(772, 124)
        Me.edPmc_pigiatocausale.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_pigiatocausale.Name = "edPmc_pigiatocausale"
        Me.edPmc_pigiatocausale.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_pigiatocausale.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_pigiatocausale.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_pigiatocausale.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Far
        Me.edPmc_pigiatocausale.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_pigiatocausale.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_pigiatocausale.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_pigiatocausale.Properties.MaxLength = 65536
        Me.edPmc_pigiatocausale.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_pigiatocausale.Size = New System.Drawing.Size(84, 20)
        Me.edPmc_pigiatocausale.Visible = False
        '
        'lbXx_pigiatocausale
        '
        Me.lbXx_pigiatocausale.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_pigiatocausale.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_pigiatocausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_pigiatocausale.Location = New System.Drawing.Point(924, 124)
        Me.lbXx_pigiatocausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_pigiatocausale.Name = "lbXx_pigiatocausale"
        Me.lbXx_pigiatocausale.Size = New System.Drawing.Size(396, 20)
        Me.lbXx_pigiatocausale.UseMnemonic = False
        Me.lbXx_pigiatocausale.Visible = False
        '
        'lbXx_pigiatocod
        '
        Me.lbXx_pigiatocod.BackColor = System.Drawing.Color.Transparent
        Me.lbXx_pigiatocod.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lbXx_pigiatocod.Cursor = System.Windows.Forms.Cursors.Default
        Me.lbXx_pigiatocod.Location = New System.Drawing.Point(924, 76)
        Me.lbXx_pigiatocod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbXx_pigiatocod.Name = "lbXx_pigiatocod"
        Me.lbXx_pigiatocod.Size = New System.Drawing.Size(396, 20)
        Me.lbXx_pigiatocod.UseMnemonic = False
        Me.lbXx_pigiatocod.Visible = False
        '
        'lbPmc_pigiatocod
        '
        Me.lbPmc_pigiatocod.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_pigiatocod.Location = New System.Drawing.Point(704, 76)
        Me.lbPmc_pigiatocod.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_pigiatocod.Name = "lbPmc_pigiatocod"
        Me.lbPmc_pigiatocod.Size = New System.Drawing.Size(48, 20)
        Me.lbPmc_pigiatocod.Text = "Articolo"
        Me.lbPmc_pigiatocod.UseMnemonic = False
        Me.lbPmc_pigiatocod.Visible = False
        '
        'edPmc_pigiatocod
        '
        Me.edPmc_pigiatocod.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_pigiatocod.EditValue = ""
        Me.edPmc_pigiatocod.Location = New System.Drawing.Point(772, 76)
        Me.edPmc_pigiatocod.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.edPmc_pigiatocod.Name = "edPmc_pigiatocod"
        Me.edPmc_pigiatocod.Properties.Appearance.BackColor = System.Drawing.Color.White
        Me.edPmc_pigiatocod.Properties.Appearance.Options.UseBackColor = True
        Me.edPmc_pigiatocod.Properties.Appearance.Options.UseTextOptions = True
        Me.edPmc_pigiatocod.Properties.Appearance.TextOptions.HAlignment = DevExpress.Utils.HorzAlignment.Near
        Me.edPmc_pigiatocod.Properties.AppearanceDisabled.ForeColor = System.Drawing.Color.Black
        Me.edPmc_pigiatocod.Properties.AppearanceDisabled.Options.UseForeColor = True
        Me.edPmc_pigiatocod.Properties.Buttons.AddRange(New DevExpress.XtraEditors.Controls.EditorButton() {New DevExpress.XtraEditors.Controls.EditorButton()})
        Me.edPmc_pigiatocod.Properties.MaxLength = 65536
        Me.edPmc_pigiatocod.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.edPmc_pigiatocod.Size = New System.Drawing.Size(144, 20)
        Me.edPmc_pigiatocod.Visible = False
        '
        'fmVino
        '
        Me.fmVino.AllowDrop = True
        Me.fmVino.Appearance.BackColor = System.Drawing.Color.Transparent
        Me.fmVino.Appearance.Options.UseBackColor = True
        Me.fmVino.Controls.Add(Me.lbPmc_vinocausale)
        Me.fmVino.Controls.Add(Me.edPmc_vinocausale)
        Me.fmVino.Controls.Add(Me.lbXx_vinocausale)
        Me.fmVino.Controls.Add(Me.lbXx_vinocod)
        Me.fmVino.Controls.Add(Me.lbPmc_vinocod)
        Me.fmVino.Controls.Add(Me.edPmc_vinocod)
        Me.fmVino.Controls.Add(Me.lbPmc_vinogiorni)
        Me.fmVino.Controls.Add(Me.edPmc_vinogiorni)
        Me.fmVino.Location = New System.Drawing.Point(689, 556)
        Me.fmVino.Margin = New System.Windows.Forms.Padding(12, 9, 12, 9)
        Me.fmVino.Name = "fmVino"
        Me.fmVino.Size = New System.Drawing.Size(643, 105)
        Me.fmVino.Text = "VINO"
        '
        'lbPmc_vinocausale
        '
        Me.lbPmc_vinocausale.BackColor = System.Drawing.Color.Transparent
        Me.lbPmc_vinocausale.Location = New System.Drawing.Point(14, 55)
        Me.lbPmc_vinocausale.Margin = New System.Windows.Forms.Padding(12, 0, 12, 0)
        Me.lbPmc_vinocausale.Name = "lbPmc_vinocausale"
        Me.lbPmc_vinocausale.Size = New System.Drawing.Size(63, 13)
        Me.lbPmc_vinocausale.Text = "Causale (C)"
        Me.lbPmc_vinocausale.UseMnemonic = False
        '
        'edPmc_vinocausale
        '
        Me.edPmc_vinocausale.Cursor = System.Windows.Forms.Cursors.Default
        Me.edPmc_vinocausale.EditValue = "0"
        Me.edPmc_vinocausale.Location = New System.Drawing.Point(84, 50)
        Me.InitializeComponentPart2()
        Me.InitializeComponentPart3()
        Me.InitializeComponentPart4()
    End Sub
#End Region

End Class
