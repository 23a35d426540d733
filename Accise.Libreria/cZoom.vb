''' <summary>
''' Opens lookup dialogs and copies the chosen record into the caller's controls or array. Each
''' method builds a dialog form from the shared cDB and a title, shows it modally and copies values
''' only when it closes with OK. It then disposes the form and returns whether OK was chosen. The
''' first two overloads fill a code TextBox and a description TextBox, taking rows from a table code
''' or from a stored procedure. The array-based methods differ only in which dialog form they open.
''' </summary>
Public Class cZoom
    Private mDB As cDB
    Public Sub New(pDB As cDB)
        mDB = pDB
    End Sub
    ''' <summary>
    ''' On any result other than OK, both text boxes keep their current values and False is
    ''' returned.
    ''' </summary>
    Public Function Zoom(Titolo As String, CodiceTabella As String, txtCodice As TextBox, txtDescrizione As TextBox) As Boolean
        Dim Ok As Boolean = False
        Dim frmZoom As New fZoom(CodiceTabella, mDB, Titolo)
        If frmZoom.ShowDialog = DialogResult.OK Then
            txtCodice.Text = frmZoom.Codice
            txtDescrizione.Text = frmZoom.Descrizione
            Ok = True
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is released here
        ' after its values have been read.
        frmZoom.Dispose()
        Return Ok
    End Function
    Public Function Zoom(Titolo As String, StoredProcedure As cStored, txtCodice As TextBox, txtDescrizione As TextBox) As Boolean
        Dim Ok As Boolean = False
        Dim frmZoom As New fZoom(StoredProcedure, mDB, Titolo)
        If frmZoom.ShowDialog = DialogResult.OK Then
            txtCodice.Text = frmZoom.Codice
            txtDescrizione.Text = frmZoom.Descrizione
            Ok = True
        End If
        frmZoom.Dispose()
        Return Ok
    End Function
    ''' <summary>
    ''' Valori is first reset to one empty string per column, so it has a known length even when the
    ''' dialog is cancelled; with no columns it still holds one empty string.
    ''' </summary>
    Public Function Zoom(Titolo As String, StoredProcedure As cStored, ByRef Valori() As String, ElencoColonne() As DataGridViewColumn) As Boolean
        Dim i As Integer

        i = 0
        Dim Ok As Boolean = False
        ReDim Valori(0)
        For i = 0 To ElencoColonne.Length - 1
            ReDim Preserve Valori(i)
            Valori(i) = ""
        Next

        i = 0
        Dim frmZoom As New fZoom(StoredProcedure, mDB, Titolo)
        frmZoom.ElencoColonne = ElencoColonne

        If frmZoom.ShowDialog = DialogResult.OK Then
            ' On OK, Valori is rebuilt from Campi. ReDim Preserve at index 0 first shrinks it, so
            ' its final length equals the count of Campi; for example, three columns and two Campi
            ' leave two elements. Nothing entries become empty strings, and if Campi is empty the
            ' prefilled array stays.
            For Each Campo As String In frmZoom.Campi
                ReDim Preserve Valori(i)
                If IsNothing(Campo) Then
                    Valori(i) = ""
                Else
                    Valori(i) = Campo
                End If
                i = i + 1
            Next
            Ok = True
        End If
        frmZoom.Dispose()
        Return Ok
    End Function

    ''' <summary>
    ''' Same flow as the array-based Zoom, but opening the fZoomClienti dialog.
    ''' </summary>
    Public Function ZoomClienti(Titolo As String, StoredProcedure As cStored, ByRef Valori() As String, ElencoColonne() As DataGridViewColumn) As Boolean
        Dim i As Integer

        i = 0
        Dim Ok As Boolean = False
        ReDim Valori(0)
        For i = 0 To ElencoColonne.Length - 1
            ReDim Preserve Valori(i)
            Valori(i) = ""
        Next

        i = 0
        Dim frmZoom As New fZoomClienti(StoredProcedure, mDB, Titolo)
        frmZoom.ElencoColonne = ElencoColonne

        If frmZoom.ShowDialog = DialogResult.OK Then
            For Each Campo As String In frmZoom.Campi
                ReDim Preserve Valori(i)
                If IsNothing(Campo) Then
                    Valori(i) = ""
                Else
                    Valori(i) = Campo
                End If
                i = i + 1
            Next
            Ok = True
        End If
        frmZoom.Dispose()
        Return Ok
    End Function

    ''' <summary>
    ''' Same flow as the array-based Zoom, but opening the fZoomDocumenti dialog.
    ''' </summary>
    Public Function ZoomDocumenti(Titolo As String, StoredProcedure As cStored, ByRef Valori() As String, ElencoColonne() As DataGridViewColumn) As Boolean
        Dim i As Integer

        i = 0
        Dim Ok As Boolean = False
        ReDim Valori(0)
        For i = 0 To ElencoColonne.Length - 1
            ReDim Preserve Valori(i)
            Valori(i) = ""
        Next

        i = 0
        Dim frmZoom As New fZoomDocumenti(StoredProcedure, mDB, Titolo)
        frmZoom.ElencoColonne = ElencoColonne

        If frmZoom.ShowDialog = DialogResult.OK Then
            For Each Campo As String In frmZoom.Campi
                ReDim Preserve Valori(i)
                If IsNothing(Campo) Then
                    Valori(i) = ""
                Else
                    Valori(i) = Campo
                End If
                i = i + 1
            Next
            Ok = True
        End If
        frmZoom.Dispose()
        Return Ok
    End Function

End Class
