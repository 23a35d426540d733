Public Class fRecord

    Protected Inserimento As Boolean = False
    Protected oDT As DataTable
    Protected mPosition As Integer
    Protected mModificato As Boolean = False


#Region "Buttons"


    Private Sub pbAiuto_MouseEnter(sender As Object, e As EventArgs) Handles pbAiuto.MouseEnter
        pbAiuto.Image = My.Resources.imgHelp48
    End Sub
    Private Sub pbAiuto_MouseLeave(sender As Object, e As EventArgs) Handles pbAiuto.MouseLeave
        pbAiuto.Image = My.Resources.imgHelp48p
    End Sub
    Private Sub pbConferma_MouseEnter(sender As Object, e As EventArgs) Handles pbConferma.MouseEnter
        pbConferma.Image = My.Resources.imgCheck48
    End Sub
    Private Sub pbConferma_MouseLeave(sender As Object, e As EventArgs) Handles pbConferma.MouseLeave
        pbConferma.Image = My.Resources.imgCheck48p
    End Sub
    Private Sub pbAnnulla_MouseEnter(sender As Object, e As EventArgs) Handles pbAnnulla.MouseEnter
        pbAnnulla.Image = My.Resources.imgElimina48
    End Sub
    Private Sub pbAnnulla_MouseLeave(sender As Object, e As EventArgs) Handles pbAnnulla.MouseLeave
        pbAnnulla.Image = My.Resources.imgElimina48p
    End Sub

    ''' <summary>
    ''' These have no Handles clause, so derived forms must attach them to their own zoom boxes.
    ''' </summary>
    Protected Sub pbZoom_MouseEnter(sender As Object, e As EventArgs)
        DirectCast(sender, PictureBox).Image = My.Resources.imgZoom16
    End Sub
    Protected Sub pbZoom_MouseLeave(sender As Object, e As EventArgs)
        DirectCast(sender, PictureBox).Image = My.Resources.imgZoom16p
    End Sub

#End Region

#Region "Metodi Private"

    Public Sub New()

        ' La chiamata è richiesta dalla finestra di progettazione.
        InitializeComponent()

    End Sub


    Private Sub fRecord_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing

        If mModificato Then
            ' The default button is No, so pressing Enter keeps the form open.
            If MessageBox.Show("Uscire senza salvare le modifiche?", Text, MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2) = Windows.Forms.DialogResult.Yes Then
                BS.CancelEdit()
                mModificato = False
            Else
                e.Cancel = True
            End If
        End If

        If Not e.Cancel Then
            ' Only direct children of the form are scanned, matching the text boxes hooked in
            ' PreparaCampi.
            For Each oControllo As Control In Me.Controls
                Dim oTextBox As TextBox = TryCast(oControllo, TextBox)
                If oTextBox IsNot Nothing Then
                    RemoveHandler oTextBox.TextChanged, AddressOf TestoModificato
                End If
            Next
            ' The table keeps a reference to this form through these handlers, so they are
            ' detached only once closing is certain.
            RemoveHandler oDT.TableNewRow, AddressOf RigaAggiunta
            RemoveHandler oDT.ColumnChanged, AddressOf CampoModificato
        End If

    End Sub

    ''' <summary>
    ''' These shortcuts reach the form first because KeyPreview is on.
    ''' </summary>
    Private Sub fRecord_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F2
                AnnullaChiudi()

            Case Keys.F5
                ZoomTabella(ActiveControl.Name)

            Case Keys.F11
                SalvaChiudi()
        End Select
    End Sub

    Protected Overridable Sub ZoomTabella(NomeControllo As String)

    End Sub

    ''' <summary>
    ''' Memorizza i valori che hanno i campi al momento dell'apertura per poter gestire
    ''' eventuali inserimenti annullati
    ''' </summary>
    Protected Overridable Sub PreparaCampi()

        ' A position of -1 means the record is new.
        If mPosition = -1 Then
            Inserimento = True
        Else
            Inserimento = False
        End If

        AddHandler oDT.ColumnChanged, AddressOf CampoModificato

        ' Key fields are found by the name "txt" plus the column name, among direct children only.
        For Each oCol As DataColumn In oDT.PrimaryKey
            Dim oTextBox As TextBox = TryCast(Me.Controls("txt" & oCol.ColumnName), TextBox)
            If oTextBox IsNot Nothing Then
                oTextBox.ReadOnly = True
                oTextBox.TabStop = False
            End If
        Next

        For Each oControllo As Control In Me.Controls
            Dim oTextBox As TextBox = TryCast(oControllo, TextBox)
            If oTextBox IsNot Nothing Then
                AddHandler oTextBox.TextChanged, AddressOf TestoModificato
            End If
        Next

    End Sub

    ''' <summary>
    ''' Flag che attesta la divergenza tra ciò che c'è nel control e
    ''' ciò che c'è nel Datatable
    ''' </summary>
    Protected Overridable Sub TestoModificato(sender As Object, e As EventArgs)
        mModificato = True
    End Sub

    ''' <summary>
    ''' Flag che attesta la divergenza tra ciò che c'è nel control e
    ''' ciò che c'è nel Datatable
    ''' </summary>
    Protected Overridable Sub CampoModificato(sender As Object, e As DataColumnChangeEventArgs)
        mModificato = True
    End Sub

    ''' <summary>
    ''' Questo evento viene sollevato quando viene creata una nuova riga in 
    ''' RecordNuovo() del WindowManager prima ancora di assegnarvi i dati dei controlli.
    ''' Se fosse necessario fare qualcosa quando viene creata una riga allora è qui
    ''' </summary>
    Protected Overridable Sub RigaAggiunta(sender As Object, e As DataTableNewRowEventArgs)

    End Sub

#End Region

#Region "Bottoni F2 F11"

    Private Sub SalvaChiudi()
        If ControlloDati() Then
            ' Pending edits in the controls must be committed to the row before SalvaRecord checks
            ' the table for changes.
            BS.EndEdit()
            If SalvaRecord() Then
                ' Clearing the flag before closing stops FormClosing from asking about unsaved
                ' changes again.
                mModificato = False
                Chiudi()
            End If
        End If
    End Sub

    Private Sub AnnullaChiudi()
        BS.CancelEdit()
        ' Cleared so the close that follows does not ask for confirmation.
        mModificato = False
        Chiudi()
    End Sub

    Private Sub Chiudi()
        Me.Close()
    End Sub

#End Region

#Region "Salva/Chiudi"

    Private Sub pbConferma_Click(sender As Object, e As EventArgs) Handles pbConferma.Click
        SalvaChiudi()
    End Sub

    Private Sub pbAnnulla_Click(sender As Object, e As EventArgs) Handles pbAnnulla.Click
        AnnullaChiudi()
    End Sub

    Protected Overridable Function ControlloDati() As Boolean
        ' This validates every child even though automatic validation is disabled on the form.
        Return Me.ValidateChildren
    End Function

    ''' <summary>
    ''' Salva il Record
    ''' </summary>
    ''' <returns>Se ha salvato il record</returns>
    Protected Overridable Function SalvaRecord() As Boolean
        Dim mOK As Boolean = False
        Dim mSalva As Boolean = True

        ' Any added row in the whole table counts as an insert, not only the current one.
        If oDT.GetChanges(DataRowState.Added) IsNot Nothing Then
            Inserimento = True
        Else
            Inserimento = False
        End If

        ' Yes, Ignore and any result not listed here call ChiamaSalva again, so an override must
        ' end by returning OK, No, Cancel or None.
        Do Until mOK
            Select Case ChiamaSalva()
                Case DialogResult.OK
                    mOK = True
                Case DialogResult.Yes
                Case DialogResult.No
                    mOK = True
                    mSalva = False
                Case DialogResult.Cancel
                    mOK = True
                    mSalva = False
                ' Ignore drops the current row and then retries the save with the remaining
                ' changes.
                Case DialogResult.Ignore
                    BS.CancelEdit()
                    BS.RemoveCurrent()
                    BS.EndEdit()
                Case DialogResult.None
                    mOK = True
                    mSalva = True
            End Select
        Loop
        If mSalva Then
        End If
        Return mSalva
    End Function

    ''' <summary>
    ''' Gestisce il salvataggio nelle varie parti del WindowManager
    ''' </summary>
    Protected Overridable Function ChiamaSalva() As DialogResult
        Return DialogResult.Abort
    End Function

    ''' <summary>
    ''' Conversioni tra valore del record e valore da visualizzare per il CheckBox
    ''' </summary>
    Protected Overridable Sub FormattaCheckBox(sender As Object, e As ConvertEventArgs)
        If e.DesiredType Is GetType(CheckState) Then
            ' Only "0" gives Unchecked, and every other value, including an empty string, gives
            ' Checked.
            If CStr(e.Value) = "0" Then
                e.Value = CheckState.Unchecked
            Else
                e.Value = CheckState.Checked
            End If
        End If
    End Sub

    ''' <summary>
    ''' Conversioni tra valore del record e valore da visualizzare per il CheckBox
    ''' </summary>
    Protected Overridable Sub ParseCheckBox(sender As Object, e As ConvertEventArgs)
        If e.DesiredType Is GetType(String) Then
            ' Checked is 1, so Unchecked (0) and Indeterminate (2) are both stored as "0".
            If CInt(e.Value) = CheckState.Checked Then
                e.Value = "1"
            Else
                e.Value = "0"
            End If
        End If
    End Sub

#End Region


End Class
