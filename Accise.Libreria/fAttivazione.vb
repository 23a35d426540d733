''' <summary>
''' Window that shows an application identifier and collects an activation code typed by the user.
''' Setting IdApplicazione copies it into tbComputerID, and setting Titolo sets the caption.
''' Clicking btnConferma stores tbAttivazione's text in Attivazione, which stays Nothing until that
''' click.
''' </summary>
Public Class fAttivazione

    Private mTitolo As String
    Private mIdApplicazione As String
    Private mAttivazione As String

    Public ReadOnly Property Attivazione() As String
        Get
            Return mAttivazione
        End Get
    End Property

    Public Property IdApplicazione() As String
        Get
            Return mIdApplicazione
        End Get
        Set(ByVal value As String)
            mIdApplicazione = value
            tbComputerID.Text = mIdApplicazione
        End Set
    End Property

    Public Property Titolo() As String
        Get
            Return mTitolo
        End Get
        Set(ByVal value As String)
            mTitolo = value
            Me.Text = mTitolo
        End Set
    End Property

    Private Sub btnConferma_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnConferma.Click
        mAttivazione = tbAttivazione.Text
    End Sub
End Class
