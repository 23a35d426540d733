' Form that edits one company row: the constructor takes the shared table, the row position, the
' owning cAziende and the database descriptor. On load, the table's new-row event is hooked, both
' text boxes are bound, and PreparaCampi either adds a row (position -1) or moves to the given
' one. Saving goes through mAziende.Salva. If that returns OK while inserting, a new database
' named after the company code is created, and its CreaOggettoDB events drive a progress bar and
' label. The Validating handlers keep focus in a field that is empty or, on insert, whose code
' already exists.
Imports System.ComponentModel
Imports Accise.Libreria

Public Class fAziendeRecord
    Dim mAziende As cAziende
    Dim mDB As cDB
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Sub New(ByVal vAziende As cAziende, ByVal vDT As DataTable, ByVal vPosition As Integer, ByVal vDB As cDB)

        Me.New()

        oDT = vDT
        ' Because oDT is the caller's table object, the caller's table is renamed too.
        oDT.TableName = "Record"
        mAziende = vAziende
        mPosition = vPosition
        mDB = vDB

    End Sub

    Private Sub fAziende_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        ' Hooked before PreparaCampi runs, so the row added by BS.AddNew in insert mode already
        ' receives its defaults through RigaAggiunta.
        AddHandler oDT.TableNewRow, AddressOf Me.RigaAggiunta
        'Binding col DT
        BS.DataSource = oDT
        'Binding delle controlli alla sorgente dati
        txtAzienda.DataBindings.Add(New Binding("Text", BS, "Azienda", True, DataSourceUpdateMode.OnValidation))
        txtDescrizione.DataBindings.Add(New Binding("Text", BS, "Descrizione", True, DataSourceUpdateMode.OnValidation))

        Call PreparaCampi()
    End Sub

    ''' <summary>
    ''' Progress callback for database creation. Tipo selects the phase, Nome "Inizio" passes the
    ''' total in Numero, "Fine" ends the phase, and any other Nome is an object name that advances
    ''' the bar. For example, "Tabelle","Inizio",12 sets Maximum to 12, and twelve table names then
    ''' fill it.
    ''' </summary>
    Private Sub OggettoDbCreatoAzienda(ByVal Tipo As String, ByVal Nome As String, ByVal Numero As Integer)
        Select Case Tipo
            Case "Tabelle"
                If Nome = "Inizio" Then
                    prbDbAzienda.Minimum = 0
                    prbDbAzienda.Maximum = Numero
                ElseIf Nome = "Fine" Then
                    lbDbAziendaStato.Text = "Tabelle create"
                Else
                    lbDbAziendaStato.Text = Nome
                    prbDbAzienda.Increment(1)
                End If
            Case "Stored"
                If Nome = "Inizio" Then
                    prbDbAzienda.Minimum = 0
                    prbDbAzienda.Maximum = Numero
                    prbDbAzienda.Value = 0
                ElseIf Nome = "Fine" Then
                    lbDbAziendaStato.Text = "Stored procedure create"
                Else
                    lbDbAziendaStato.Text = Nome
                    prbDbAzienda.Increment(1)
                End If
            Case "Insert"
                If Nome = "Inizio" Then
                    prbDbAzienda.Minimum = 0
                    prbDbAzienda.Maximum = Numero
                    prbDbAzienda.Value = 0
                    lbDbAziendaStato.Text = "Inserimento dati in corso..."
                ElseIf Nome = "Fine" Then
                    lbDbAziendaStato.Text = "Dati inseriti."
                Else
                    lbDbAziendaStato.Text = Nome
                    prbDbAzienda.Increment(1)
                End If
        End Select
        ' Repaints at once so progress is visible while CreaOggetti is still running inside
        ' ChiamaSalva.
        Me.Refresh()

    End Sub
    Protected Overrides Function ChiamaSalva() As DialogResult
        Dim Risposta As DialogResult
        Risposta = DialogResult.Abort
        Risposta = mAziende.Salva(oDT)

        'Qui devo attivare l'estrattore che crea il DB
        If Risposta = DialogResult.OK Then
            ' A database is built only for a newly inserted company; editing saves the row alone.
            If Inserimento Then
                ' Built from the current descriptor's server and instance names, so the new
                ' database goes on the same SQL instance.
                Dim oDB = New Libreria.cDB(Me.mDB.NomeServerSQLSenzaIstanza, Me.mDB.NomeIstanzaSQL)
                AddHandler oDB.CreaOggettoDB, AddressOf Me.OggettoDbCreatoAzienda
                lbDbAziendaStato.Visible = True
                prbDbAzienda.Visible = True
                lbDbAziendaStato.Text = "Creazione Database in corso..."
                Me.Refresh()
                ' The database takes the company code as its name.
                oDB.NomeDbSQL = Me.txtAzienda.Text
                ' A failure only changes the label text; the value returned is still the result of
                ' Salva.
                If Not oDB.CreaOggetti Then
                    lbDbAziendaStato.Text = "Errore durante la creazione delle tabelle"
                End If
                ' Detaches the form from the local cDB once creation has finished.
                RemoveHandler oDB.CreaOggettoDB, AddressOf Me.OggettoDbCreatoAzienda
                prbDbAzienda.Visible = False
                lbDbAziendaStato.Visible = False
            End If
        End If
        ChiamaSalva = Risposta
    End Function

    ''' <summary>
    ''' Runs for each new row of oDT; after the base handling, every column whose CampoTabella has a
    ''' default is pre-filled.
    ''' </summary>
    Protected Overrides Sub RigaAggiunta(ByVal sender As Object, ByVal e As System.Data.DataTableNewRowEventArgs)
        MyBase.RigaAggiunta(sender, e)
        For Each oCampoTabella As CampoTabella In mAziende.CampiTabella
            If oCampoTabella.EsisteDefault Then
                e.Row(oCampoTabella.Nome) = oCampoTabella.ValoreDefault
            End If
        Next
    End Sub


    Protected Overrides Sub PreparaCampi()
        'ToolTip
        TT.ToolTipTitle = "Aziende"
        ' Position -1 means insert: a row is added and the code can be typed. Otherwise the
        ' existing row is shown and the code is read-only and skipped by Tab.
        If mPosition = -1 Then
            BS.AddNew()
            txtAzienda.ReadOnly = False
            txtAzienda.TabStop = True
        Else
            BS.Position = mPosition
            txtAzienda.ReadOnly = True
            txtAzienda.TabStop = False
        End If
        TT.SetToolTip(txtAzienda, "Denominazione del comune")
        TT.SetToolTip(txtDescrizione, "Descrizione del comune")


        MyBase.PreparaCampi()
    End Sub

    Private Sub txtDescrizione_Validating(sender As Object, e As CancelEventArgs) Handles txtDescrizione.Validating
        Dim Validatore As cControllo.CampoValidator

        'Campo non vuoto
        Validatore = AddressOf cControllo.ContieneTestoValidator
        e.Cancel = Not cControllo.CampoValido(EP, txtDescrizione, "La descrizione non può essere vuota", Validatore)
    End Sub
    Private Sub txtAzienda_Validating(sender As Object, e As CancelEventArgs) Handles txtAzienda.Validating
        Dim Validatore As cControllo.CampoValidator
        Dim ValidatoreBusinessLogic As cControllo.CampoTabellaValidator
        Dim CampoNonValido As Boolean = False

        'Campo non vuoto
        Validatore = AddressOf cControllo.ContieneTestoValidator
        ' Emptiness is checked first; uniqueness against oDT is checked only when the code is
        ' non-empty and a new company is being inserted.
        CampoNonValido = Not cControllo.CampoValido(EP, txtAzienda, "Il codice azienda non può essere vuoto", Validatore)
        If Not CampoNonValido Then

            If Inserimento Then
                'Non esiste azienda
                ValidatoreBusinessLogic = AddressOf cControllo.RecordNonEsisteValidator
                CampoNonValido = Not cControllo.CampoValido(EP, txtAzienda, oDT, "Esiste già un'azienda con questo nome.", ValidatoreBusinessLogic)
            End If
        End If
        ' A True value here keeps focus in txtAzienda, which also blocks the OnValidation write to
        ' the row.
        e.Cancel = CampoNonValido
    End Sub
End Class
