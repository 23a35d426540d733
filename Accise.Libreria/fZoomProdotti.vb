''' <summary>
''' A modal lookup dialog that lists alcohol product records read from an XML file and returns the
''' four product codes of the row the user picks. On load it adds a toolbar button and calls
''' PreparaGriglia. PreparaGriglia fills a list, binds it to the grid through BSProdotti, and sets
''' up the columns. Enter, a double-click on a row, or the toolbar button all call ValoriScelti.
''' ValoriScelti copies the current row's codes into private fields and sets DialogResult to OK,
''' after which the caller reads them through the read-only properties.
''' </summary>
Public Class fZoomProdotti
    Private mApp As cApplicazione
    Private mNomeFileXML As String
    Private Prodotti As List(Of TA20_ProdottiAlcoli)
    Friend bniSelezione As ToolStripItem

    Public ReadOnly Property ProdottoCADD As String
        Get
            Return mProdottoCADD
        End Get
    End Property

    Public ReadOnly Property ProdottoTARIC As String
        Get
            Return mProdottoTARIC
        End Get
    End Property

    Public ReadOnly Property ProdottoNC As String
        Get
            Return mProdottoNC
        End Get
    End Property

    Public ReadOnly Property ProdottoCPA As String
        Get
            Return mProdottoCPA
        End Get
    End Property

    ''' <summary>
    ''' The column objects are created here, so they already exist when PreparaGriglia adds and
    ''' configures them during Load.
    ''' </summary>
    Private Sub New()

        ' La chiamata è richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        colProgressivo = New DataGridViewTextBoxColumn()
        colCodificaAccise = New DataGridViewTextBoxColumn()
        colProdottoCPA = New DataGridViewTextBoxColumn()
        colProdottoNC = New DataGridViewTextBoxColumn()
        colProdottoTARIC = New DataGridViewTextBoxColumn()
        colProdottoCADD = New DataGridViewTextBoxColumn()
        colDenominazione = New DataGridViewTextBoxColumn()
        colDettaglioDenominazione = New DataGridViewTextBoxColumn()
        colUM = New DataGridViewTextBoxColumn()
        colCapitolo = New DataGridViewTextBoxColumn()

    End Sub
    ''' <summary>
    ''' The public constructor chains to the private one so the designer setup and column creation
    ''' always run first; mApp supplies CartellaXML, the folder searched for the XML file.
    ''' </summary>
    Public Sub New(ByVal pApp As cApplicazione, ByVal pNomeFileXML As String)
        Me.New()

        mApp = pApp
        mNomeFileXML = pNomeFileXML

    End Sub

    Private Sub fZoomProdotti_Load(sender As Object, e As EventArgs) Handles Me.Load
        Me.Text = "Elenco prodotti"

        ' The handler is wired through AddressOf because the item is created at run time rather
        ' than declared WithEvents.
        bniSelezione = BN.Items.Add("Seleziona", My.Resources.imgNuovo16, AddressOf bniSelezione_Click)
        bniSelezione.ToolTipText = "Seleziona il valore corrente."


        ' Collapsing Panel1 leaves only Panel2 visible, and the fixed splitter keeps the user from
        ' dragging it.
        spContenitore.Panel1Collapsed = True
        spContenitore.IsSplitterFixed = True


        PreparaGriglia()
    End Sub
    Private Sub PreparaGriglia()

        'Legge nel file
        Prodotti = New List(Of TA20_ProdottiAlcoli)

        Try
            Dim myXmlFileName As String = System.IO.Path.Combine(mApp.CartellaXML, "TA20_ProdottiAlcoli.xml")
            If System.IO.File.Exists(myXmlFileName) Then
                Dim xml As XElement = XElement.Load(myXmlFileName)

                ' Elements returns only the direct children, so each product element becomes one
                ' row and its nested field elements stay inside it.
                For Each xmlEle As XElement In xml.Elements
                    Prodotti.Add(New TA20_ProdottiAlcoli(xmlEle))
                Next
            End If
        Catch ex As Exception
            Funzioni.Errore(ex, System.Reflection.MethodBase.GetCurrentMethod)
        End Try

        ' ResetBindings(False) makes bound controls re-read the list; False signals that the item
        ' schema did not change.
        BSProdotti.DataSource = Prodotti
        BSProdotti.ResetBindings(False)

        With dgvZoom
            'Impostazione del datagridview
            .AllowUserToResizeRows = False
            ' Without this, the grid would add a column for every public property of
            ' TA20_ProdottiAlcoli next to the ten defined below.
            .AutoGenerateColumns = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
            .AllowUserToAddRows = False
        End With

        'Definizione delle colonne
        dgvZoom.Columns.AddRange(New DataGridViewColumn() {colProgressivo, colCodificaAccise, colProdottoCPA, colProdottoNC, _
                                                           colProdottoTARIC, colProdottoCADD, colDenominazione, colDettaglioDenominazione, _
                                                           colUM, colCapitolo})

        With Me.colProgressivo
            .HeaderText = "Progr."
            .Name = "Progressivo"
            .ReadOnly = True
            .DataPropertyName = "Progressivo"
            .Width = 50
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
        End With

        With Me.colCodificaAccise
            .HeaderText = "Codifica accise"
            .Name = "CodificaAccise"
            .ReadOnly = True
            .DataPropertyName = "CodificaAccise"
            .Width = 200
        End With

        With Me.colProdottoCPA
            .HeaderText = "CPA"
            .Name = "ProdottoCPA"
            .ReadOnly = True
            .DataPropertyName = "ProdottoCPA"
            .Width = 60
        End With

        With Me.colProdottoNC
            .HeaderText = "NC"
            .Name = "ProdottoNC"
            .ReadOnly = True
            .DataPropertyName = "ProdottoNC"
            .Width = 90
        End With

        With Me.colProdottoTARIC
            .HeaderText = "TARIC"
            .Name = "ProdottoTARIC"
            .ReadOnly = True
            .DataPropertyName = "ProdottoTARIC"
            .Width = 50
        End With

        With Me.colProdottoCADD
            .HeaderText = "CADD"
            .Name = "ProdottoCADD"
            .ReadOnly = True
            .DataPropertyName = "ProdottoCADD"
            .Width = 50
        End With

        With Me.colDenominazione
            .HeaderText = "Denominazione"
            .Name = "Denominazione"
            .ReadOnly = True
            .DataPropertyName = "Denominazione"
            ' Fill lets Denominazione take whatever width the fixed-width columns leave free.
            .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
        End With

        With Me.colUM
            .HeaderText = "UM"
            .Name = "UM"
            .ReadOnly = True
            .DataPropertyName = "UM"
            .Width = 40
            .DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        End With

        With Me.colCapitolo
            .HeaderText = "Capitolo"
            .Name = "Capitolo"
            .ReadOnly = True
            .DataPropertyName = "Capitolo"
            .Width = 60
        End With

        With Me.colDettaglioDenominazione
            .HeaderText = "Dettaglio"
            .Name = "DettaglioDenominazione"
            .ReadOnly = True
            .DataPropertyName = "DettaglioDenominazione"
            .Width = 5
            ' The hidden column still carries its value, which dgvZoom_RowEnter shows in
            ' lbDettaglioDenominazione.
            .Visible = False
        End With

        ' Binding is done last, after every column has its DataPropertyName, so cells are filled
        ' from the matching properties.
        dgvZoom.DataSource = BSProdotti

    End Sub
    Private Sub dgvZoom_KeyDown(sender As Object, e As KeyEventArgs) Handles dgvZoom.KeyDown
        If e.KeyCode = Keys.Enter Then
            ValoriScelti()
        End If
    End Sub

    Private Sub dgvZoom_RowEnter(sender As Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvZoom.RowEnter
        'Ha senso visualizzare il dettaglio della denominazione solo se non è visibile la colonna
        If e.RowIndex > -1 Then
            Me.lbDettaglioDenominazione.Text = Convert.ToString(dgvZoom.Rows(e.RowIndex).Cells("DettaglioDenominazione").Value)

        End If

    End Sub

    Private Sub bniSelezione_Click(sender As Object, e As EventArgs)
        ValoriScelti()
    End Sub

    Private Sub dgvZoom_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvZoom.CellDoubleClick
        ' A double-click on the column header raises RowIndex -1 and is ignored.
        If e.RowIndex <> -1 Then
            ValoriScelti()
        End If
    End Sub

    ''' <summary>
    ''' These start empty, so the properties return "" until a row has been chosen.
    ''' </summary>
    Private mProdottoCPA As String = ""
    Private mProdottoNC As String = ""
    Private mProdottoTARIC As String = ""
    Private mProdottoCADD As String = ""

    Private Sub ValoriScelti()

        ' With no current row, for example when the list is empty, the four fields keep their
        ' earlier values.
        If dgvZoom.CurrentRow IsNot Nothing Then
            mProdottoCPA = CStr(dgvZoom.CurrentRow.Cells("ProdottoCPA").Value)
            mProdottoNC = CStr(dgvZoom.CurrentRow.Cells("ProdottoNC").Value)
            mProdottoTARIC = CStr(dgvZoom.CurrentRow.Cells("ProdottoTARIC").Value)
            mProdottoCADD = CStr(dgvZoom.CurrentRow.Cells("ProdottoCADD").Value)

        End If

        ' Setting DialogResult on a form shown with ShowDialog closes it, and the caller receives
        ' OK.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK

    End Sub

End Class
