''' <summary>
''' Document lookup form that filters the inherited view by customer code only. Loading shows the
''' search panel with just the first field; Enter runs CercaRecord, which runs the base search,
''' filters on tm_conto and focuses the grid.
''' </summary>
Public Class fZoomDocumenti

    Public Sub New(vCodiceTabella As String, vDB As Libreria.cDB, vTitolo As String)
        MyBase.New(vCodiceTabella, vDB, vTitolo)
        InitializeComponent()
    End Sub

    Private Sub fZoomDocumenti_KeyDown(sender As Object, e As KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.Enter
                Call Me.CercaRecord()
        End Select
    End Sub

    Public Sub New(vStoredProcedure As cStored, vDB As Libreria.cDB, vTitolo As String)
        MyBase.New(vStoredProcedure, vDB, vTitolo)
        InitializeComponent()
    End Sub

    Private Sub fZoomDocumenti_Load(sender As Object, e As EventArgs) Handles Me.Load
        spContenitore.Panel1Collapsed = False
        lbRicerca1.Text = "Codice cliente"
        lbRicerca2.Visible = False
        lbRicerca3.Visible = False
        tbRicerca2.Visible = False
        tbRicerca3.Visible = False

        Me.AcceptButton = btnCerca
        ' Sends a Tab keystroke so focus moves on from the control focused at load.
        Call SendKeys.Send("{TAB}")
    End Sub

    Protected Overrides Sub CercaRecord()
        MyBase.CercaRecord()

        If tbRicerca1.Text > "" Then
            Dim vConto As Long
            If Long.TryParse(tbRicerca1.Text, vConto) Then
                ' Formatting with the invariant culture keeps the filter text independent of the
                ' user's locale.
                mView.RowFilter = "tm_conto=" & vConto.ToString(Globalization.CultureInfo.InvariantCulture)
            Else
                ' A code that is not a number matches no document.
                mView.RowFilter = "1=0"
            End If
        Else
            ' An empty code clears the filter, showing every row.
            mView.RowFilter = ""
        End If

        dgvZoom.Focus()
    End Sub
End Class
