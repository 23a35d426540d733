''' <summary>
''' Customer lookup form: its load handler shows and labels three search fields, and CercaRecord,
''' after the base search, turns the first filled field into a row filter on the inherited view,
''' then focuses the grid.
''' </summary>
Public Class fZoomClienti


    Public Sub New(vCodiceTabella As String, vDB As Libreria.cDB, vTitolo As String)
        MyBase.New(vCodiceTabella, vDB, vTitolo)
        InitializeComponent()
    End Sub

    Public Sub New(vStoredProcedure As cStored, vDB As Libreria.cDB, vTitolo As String)
        MyBase.New(vStoredProcedure, vDB, vTitolo)
        InitializeComponent()
    End Sub

    Private Sub fZoomClienti_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        spContenitore.Panel1Collapsed = False
        lbRicerca1.Text = "Codice cliente"
        lbRicerca2.Text = "Ragione sociale"
        lbRicerca3.Text = "Località"

        Me.AcceptButton = btnCerca

    End Sub

    Protected Overrides Sub CercaRecord()
        MyBase.CercaRecord()

        ' Fields are checked in order code, name, town; with code 15 and a name both typed, only
        ' an_conto=15 applies.
        If tbRicerca1.Text > "" Then
            Dim vConto As Long
            If Long.TryParse(tbRicerca1.Text, vConto) Then
                mView.RowFilter = "an_conto=" & vConto.ToString(Globalization.CultureInfo.InvariantCulture)
            Else
                mView.RowFilter = "1=0"
            End If
        ElseIf tbRicerca2.Text > "" Then
            ' Doubling single quotes keeps the typed text inside the filter's string literal.
            mView.RowFilter = "an_descr1 LIKE '%" & tbRicerca2.Text.Replace("'", "''") & "%'"
        ElseIf tbRicerca3.Text > "" Then
            mView.RowFilter = "an_citta LIKE '%" & tbRicerca3.Text.Replace("'", "''") & "%'"
        Else
            mView.RowFilter = ""
        End If

        dgvZoom.Focus()
    End Sub
End Class
