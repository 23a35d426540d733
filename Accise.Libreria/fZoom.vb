''' <summary>
''' A modal lookup dialog that reads rows through a cStored procedure, shows them in a grid bound
''' through a BindingSource, and hands back the row the user picks. Either constructor adds the
''' navigator's select button, creates the two default columns and prepares the procedure. The Load
''' handler then reads the table, binds its view and calls PreparaCampi to build the grid columns.
''' Double-click, the Seleziona button and the Seleziona menu item all call ValoriScelti, which
''' copies the current row into Codice and Descrizione, or into Campi when ElencoColonne is set, and
''' sets DialogResult to OK. RileggiTabella and CercaRecord are overridable hooks for derived forms.
''' </summary>
Public Class fZoom
#Region "Dichiarazioni generali"
#Region "Dichiarazioni private"
    ''' <summary>
    ''' Filled in Load from the procedure's result. Its default view is the BindingSource's data
    ''' source, so a RowFilter on mView narrows the grid.
    ''' </summary>
    Protected mDT As DataTable
    Protected mView As DataView

    Private mStored As cStored

    Private mDB As Libreria.cDB
    Private mCodiceTabella As String
    Private mDescrizione As String
    Private mCodice As String
    ''' <summary>
    ''' Filled only when ElencoColonne is set, with one entry per column. A DBNull cell becomes "".
    ''' </summary>
    Private mCampi() As String
    Private mElencoColonne() As DataGridViewColumn

#End Region
#Region "Dichiarazioni proprietà"
    Public ReadOnly Property Campi() As String()
        Get
            Return mCampi
        End Get
    End Property

    Public ReadOnly Property Codice() As String
        Get
            Return mCodice
        End Get
    End Property

    Public ReadOnly Property Descrizione() As String
        Get
            Return mDescrizione
        End Get
    End Property

    Public Property DB() As Libreria.cDB
        Get
            Return mDB
        End Get
        Set(ByVal value As Libreria.cDB)
            mDB = value
        End Set
    End Property

    ''' <summary>
    ''' se valorizzate, contengono le caratteristiche delle colonne visualizzate. 
    ''' </summary>
    Public Property ElencoColonne() As DataGridViewColumn()
        Get
            Return mElencoColonne
        End Get
        Set(ByVal value As DataGridViewColumn())
            ' Must be set before the form loads, because PreparaCampi reads it only once, from
            ' Load.
            mElencoColonne = value
        End Set
    End Property
#End Region
#End Region
#Region "Eventi della form"
    Private Sub New()

        ' Chiamata richiesta da Progettazione Windows Form.
        InitializeComponent()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
    End Sub

    ''' <summary>
    ''' The procedure name is built from the table code. For example, code "IVA" gives
    ''' "spxm_tabIVASel".
    ''' </summary>
    Public Sub New(ByVal vCodiceTabella As String, ByVal vDB As cDB, ByVal vTitolo As String)
        Me.New()

        bniSelezione = BN.Items.Add("Seleziona", My.Resources.imgNuovo16, AddressOf bniSelezione_Click)
        bniSelezione.ToolTipText = "Seleziona il valore corrente."
        colCodice = New DataGridViewTextBoxColumn
        colDescrizione = New DataGridViewTextBoxColumn
        mDB = vDB
        mCodiceTabella = vCodiceTabella
        mStored = New cStored("spxm_tab" & mCodiceTabella & "Sel", mDB)
        ' Parametri(1) is set once here, before LeggeTabella runs in Load.
        mStored.Parametri(1).Value = -1
        BS = New BindingSource
        ' The navigator is wired to the BindingSource between BeginInit and EndInit, the same way
        ' the designer initializes ISupportInitialize components.
        CType(BS, System.ComponentModel.ISupportInitialize).BeginInit()
        BN.BindingSource = BS
        CType(BS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Text = vTitolo
    End Sub

    ''' <summary>
    ''' Takes a procedure already configured by the caller. No name is derived, so mCodiceTabella
    ''' stays empty.
    ''' </summary>
    Public Sub New(ByVal vStoredProcedure As cStored, ByVal vDB As cDB, ByVal vTitolo As String)
        Me.New()

        ' Aggiungere le eventuali istruzioni di inizializzazione dopo la chiamata a InitializeComponent().
        bniSelezione = BN.Items.Add("Seleziona", My.Resources.imgNuovo16, AddressOf bniSelezione_Click)
        bniSelezione.ToolTipText = "Seleziona il valore corrente."
        colCodice = New DataGridViewTextBoxColumn
        colDescrizione = New DataGridViewTextBoxColumn
        mDB = vDB
        mCodiceTabella = ""
        mStored = vStoredProcedure
        BS = New BindingSource
        CType(BS, System.ComponentModel.ISupportInitialize).BeginInit()
        BN.BindingSource = BS
        CType(BS, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Text = vTitolo
    End Sub

    Private Sub fZoom_Load(sender As Object, e As EventArgs) Handles Me.Load
        With dgvZoom
            .AllowUserToResizeRows = False
            .AutoGenerateColumns = False
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False
            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
        ' If no procedure was given, the grid stays unbound and empty.
        If mStored IsNot Nothing Then
            mDT = mStored.LeggeTabella
            mView = mDT.DefaultView
            BS.DataSource = mView
            spContenitore.Panel1Collapsed = True
            spContenitore.IsSplitterFixed = True
            PreparaCampi()
        End If
    End Sub
#End Region
#Region "Eventi dei controlli"
    Private Sub bniSelezione_Click(sender As Object, e As EventArgs)
        ValoriScelti()
    End Sub

    Protected Overridable Sub RileggiTabella()
        ' Clears the filter to show all loaded rows again. It does not re-run the procedure.
        mView.RowFilter = ""
    End Sub
#End Region
    Protected Sub PreparaCampi()
        If mElencoColonne IsNot Nothing AndAlso mElencoColonne.Length > 0 Then
            ' The caller's columns are added as given. Their binding depends on each column's own
            ' DataPropertyName.
            dgvZoom.Columns.AddRange(mElencoColonne)
        Else
            dgvZoom.Columns.AddRange(colCodice, colDescrizione)
            With colCodice
                .HeaderText = "Codice"
                ' ValoriScelti looks up the cell by this name, so it must stay "Codice".
                .Name = "Codice"
                .ReadOnly = True

                ' Binds by position, with the first result column as the code and the second as
                ' the description. The result must therefore have at least two columns.
                .DataPropertyName = mDT.Columns(0).ColumnName
                .Width = 80
            End With
            With colDescrizione
                .HeaderText = "Descrizione"
                .Name = "Descrizione"
                .ReadOnly = True

                .DataPropertyName = mDT.Columns(1).ColumnName
                .AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
            End With
        End If
        ' With AutoGenerateColumns off, binding only after the columns exist means the grid shows
        ' just these columns.
        dgvZoom.DataSource = BS
    End Sub
    Private Sub dgvZoom_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvZoom.CellDoubleClick
        ' RowIndex -1 is the header row, so double-clicking a header selects nothing.
        If e.RowIndex <> -1 Then
            ValoriScelti()
        End If
    End Sub
    Private Sub ValoriScelti()
        If dgvZoom.CurrentRow IsNot Nothing Then
            If mElencoColonne IsNot Nothing AndAlso mElencoColonne.Length > 0 Then
                ' Rebuilt on every selection, growing one slot per column. Cells are read by
                ' position i, so the order of ElencoColonne must match the grid's column order.
                ' For example, three columns fill mCampi(0) to mCampi(2).
                ReDim mCampi(0)
                Dim i As Integer
                i = 0
                For Each elemento As DataGridViewColumn In mElencoColonne
                    ReDim Preserve mCampi(i)
                    If DBNull.Value.Equals(dgvZoom.CurrentRow.Cells(i).Value) Then
                        mCampi(i) = ""
                    Else
                        mCampi(i) = dgvZoom.CurrentRow.Cells(i).Value
                    End If
                    i += 1
                Next
            Else
                mCodice = If(DBNull.Value.Equals(dgvZoom.CurrentRow.Cells("Codice").Value), "", dgvZoom.CurrentRow.Cells("Codice").Value)
                mDescrizione = If(DBNull.Value.Equals(dgvZoom.CurrentRow.Cells("Descrizione").Value), "", dgvZoom.CurrentRow.Cells("Descrizione").Value)
            End If
            ' On a form shown with ShowDialog, this closes it. With no current row, nothing
            ' happens and the dialog stays open.
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub bniRileggi_Click(sender As Object, e As EventArgs) Handles bniRileggi.Click
        RileggiTabella()
    End Sub

    Private Sub miSuccessivoRecord_Click(sender As Object, e As EventArgs) Handles miSuccessivoRecord.Click
        BS.MoveNext()
    End Sub

    Private Sub miPrimoRecord_Click(sender As Object, e As EventArgs) Handles miPrimoRecord.Click
        BS.MoveFirst()
    End Sub

    Private Sub miPrecedenteRecord_Click(sender As Object, e As EventArgs) Handles miPrecedenteRecord.Click
        BS.MovePrevious()
    End Sub

    Private Sub miUltimoRecord_Click(sender As Object, e As EventArgs) Handles miUltimoRecord.Click
        BS.MoveLast()
    End Sub

    Private Sub miRecord_Click(sender As Object, e As EventArgs) Handles miRecord.Click
        ' Each time the menu opens, the menu items copy the enabled state of the matching
        ' navigator buttons.
        miPrecedenteRecord.Enabled = bniPrecedente.Enabled
        miPrimoRecord.Enabled = bniPrimo.Enabled
        miUltimoRecord.Enabled = bniUltimo.Enabled
        miSuccessivoRecord.Enabled = bniSuccessivo.Enabled
    End Sub

    Private Sub miSeleziona_Click(sender As Object, e As EventArgs) Handles miSeleziona.Click
        ValoriScelti()
    End Sub

    Private Sub btnCerca_Click(sender As Object, e As EventArgs) Handles btnCerca.Click
        CercaRecord()
    End Sub

    ''' <summary>
    ''' Empty here. Derived forms override it to run the search started by btnCerca.
    ''' </summary>
    Protected Overridable Sub CercaRecord()

    End Sub
End Class
