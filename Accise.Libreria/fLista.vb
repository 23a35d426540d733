Imports System.ComponentModel
Imports System.Windows

Public Class fLista
    Protected mApp As cApplicazione
    Protected mDT As DataTable

    Public Sub New()
        InitializeComponent()

        ' Costruisce un oggetto BS e lo collega al navigatore
        BS = New BindingSource
        ' The assignment sits between BeginInit and EndInit so the navigator is wired to a fully
        ' initialised source.
        CType(BS, ISupportInitialize).BeginInit()
        BN.BindingSource = BS
        CType(BS, ISupportInitialize).EndInit()
    End Sub

    Private Sub fLista_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        'modifico le immagini come da raccomandazioni:
        bniModifica.Image = My.Resources.imgEdit16
        bniAiuto.Image = My.Resources.imgHelp16
        bniRileggi.Image = My.Resources.imgRileggi16
        bniAnteprima.Image = My.Resources.imgAnteprima16
        bniStampa.Image = My.Resources.imgStampa16

        With dgvLista
            .AllowUserToResizeRows = False
            ' Columns are never generated from the data, so subclasses must define them in
            ' PreparaCampi.
            .AutoGenerateColumns = False
            ' Whole-row single selection keeps BS.Position on the one record that editing and
            ' deleting act on.
            .SelectionMode = DataGridViewSelectionMode.FullRowSelect
            .MultiSelect = False

            .AlternatingRowsDefaultCellStyle.BackColor = Color.Beige
        End With
    End Sub

    ''' <summary>
    ''' Personalizza la lista
    ''' </summary>
    Protected Overridable Sub PreparaCampi()
    End Sub

    Protected Overridable Function EliminaRecord(PosAttuale As Integer) As Boolean
        Dim Fine As Boolean = False
        Dim Ris As Boolean = True

        'Quando modifichi su binding source i dati del datatable non cambiano, serve salvarli
        'EndEdit funziona con i componenti che implementano IBindingList, mentre il dt con il suo DefaulVIew implementa
        'l'interfaccia IBindingListView che deriva da IBindingList

        BS.RemoveCurrent()
        ' Commits the removal to the underlying view before saving.
        BS.EndEdit()

        ' Yes means the save did not happen, so ChiamaSalva is called again; OK and None end with
        ' success, No and Cancel with failure.
        While Not Fine
            'Salva
            Select Case ChiamaSalva()
                Case DialogResult.OK
                    Fine = True
                Case DialogResult.Yes
                    'Non ha salvato, rimane qua
                Case DialogResult.No
                    Fine = True
                    Ris = False
                    ' RejectChanges brings the removed row back before the position is restored.
                    mDT.RejectChanges()
                    BS.Position = PosAttuale
                Case DialogResult.Cancel
                    Fine = True
                    Ris = False
                    ' Unlike No, the removal stays pending in the table and only the position is
                    ' restored.
                    BS.Position = PosAttuale
                Case DialogResult.None
                    Fine = True
                    Ris = True
            End Select
        End While
        Return Ris
    End Function

    ''' <summary>
    ''' Salva tutto
    ''' </summary>
    Protected Overridable Function ChiamaSalva() As System.Windows.Forms.DialogResult
        ' Overrides must return one of the results EliminaRecord handles, because any other value
        ' keeps its loop calling again.
        Dim Ris As DialogResult = DialogResult.Abort
        Return Ris
    End Function

    ''' <summary>
    ''' Aggiunge un record
    ''' </summary>
    Protected Overridable Sub AggiungiRecord()
        ' Binding and list notifications stay off while VisuaRecord(-1) adds the new record;
        ' AggiungiRecordFine must always follow to switch them back on.
        BS.SuspendBinding()
        BS.RaiseListChangedEvents = False
        VisuaRecord(-1)
    End Sub

    Protected Overridable Sub AggiungiRecordFine()
        'se tolgo il commneto che segue non legge.... ( Errore che legge dal datigrid)
        BS.RaiseListChangedEvents = True
        BS.ResumeBinding()
        ' Changes made while notifications were off were never announced, so the grid is refreshed
        ' here.
        BS.ResetBindings(False)
    End Sub

    ''' <summary>
    ''' Modifico un record
    ''' </summary>
    Protected Overridable Sub ModificaRecord()
        VisuaRecord(BS.Position)
    End Sub

    ''' <summary>
    ''' Rilegge i dati della tabella
    ''' </summary>
    Protected Overridable Sub RileggiTabella()
    End Sub

    Protected Overridable Sub VisuaRecord(Posizione As Integer)
    End Sub

    ''' <summary>
    ''' Realizza anteprima di stampa
    ''' </summary>
    Protected Overridable Sub AnteprimaReport()
    End Sub

    ''' <summary>
    ''' Visualizza un tooltip
    ''' </summary>
    ''' <param name="e"></param>
    Protected Overridable Sub ToolTipGriglia(e As DataGridViewCellToolTipTextNeededEventArgs)
    End Sub

    ''' <summary>
    ''' Apre il report
    ''' </summary>
    ''' <param name="TipoApertura"></param>
    Protected Overridable Sub ApriReport(TipoApertura As TipoAperturaReportEnum, NomeReport As String, DescrizioneReport As String)
    End Sub

    Private Sub bniAnteprima_Click(sender As Object, e As EventArgs) Handles bniAnteprima.Click
        'preparo per l'ANTEPRIMA DI STAMPA
        AnteprimaReport()
    End Sub

    Private Sub bniRileggi_Click(sender As Object, e As EventArgs) Handles bniRileggi.Click
        RileggiTabella()
    End Sub

    Private Sub bniModifica_Click(sender As Object, e As EventArgs) Handles bniModifica.Click, miModifica.Click
        ModificaRecord()
    End Sub

    Protected Overridable Sub bniElimina_Click(sender As Object, e As EventArgs) Handles bniElimina.Click, miElimina.Click
        If MessageBox.Show("Eliminare il record?", My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            If Not EliminaRecord(BS.Position) Then Return
        End If
    End Sub

    ''' <summary>
    ''' Always pairs the two calls so binding is resumed after adding.
    ''' </summary>
    Private Sub bniAggiungi_Click(sender As Object, e As EventArgs) Handles bniAggiungi.Click, miAggiungi.Click
        AggiungiRecord()
        AggiungiRecordFine()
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
        ' The navigator only updates its own buttons, so the menu copies their state each time it
        ' opens.
        miPrecedenteRecord.Enabled = bniPrecedente.Enabled
        miPrimoRecord.Enabled = bniPrimo.Enabled
        miUltimoRecord.Enabled = bniUltimo.Enabled
        miSuccessivoRecord.Enabled = bniSuccessivo.Enabled

        miAggiungi.Enabled = bniAggiungi.Enabled
        miElimina.Enabled = bniElimina.Enabled
        miModifica.Enabled = bniModifica.Enabled
    End Sub

    Private Sub dgvLista_CellDoubleClick(sender As Object, e As DataGridViewCellEventArgs) Handles dgvLista.CellDoubleClick
        ' RowIndex -1 is the header row, which holds no record.
        If e.RowIndex = -1 Then Exit Sub
        ModificaRecord()
    End Sub

    Private Sub dgvLista_CellToolTipTextNeeded(sender As Object, e As DataGridViewCellToolTipTextNeededEventArgs) Handles dgvLista.CellToolTipTextNeeded
        If e.RowIndex = -1 Then Exit Sub
        ToolTipGriglia(e)
    End Sub

End Class
