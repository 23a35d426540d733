Imports System.Windows.Forms
Imports Accise.Libreria

''' <summary>The forms: product lookup, list and record bases, and the company list.</summary>
Public Class MaschereTests

    ''' <summary>
    ''' Derived lookup form built on the file name "TA20_ProdottiAlcoli.xml". It exposes the
    ''' inherited grid dgvZoom and navigator BN so the test can choose a row the way a user would.
    ''' </summary>
    Private Class ZoomProva
        Inherits fZoomProdotti
        Public Sub New(ByVal app As cApplicazione)
            ' The test writes a file with this name into app.CartellaXML before it shows the form.
            ' The grid then lists the file's products, so the name here and the test's
            ' Path.Combine must stay in step.
            MyBase.New(app, "TA20_ProdottiAlcoli.xml")
        End Sub
        Public ReadOnly Property Griglia As DataGridView
            Get
                Return dgvZoom
            End Get
        End Property
        Public ReadOnly Property Navigatore As BindingNavigator
            Get
                Return BN
            End Get
        End Property
        Public Function Etichetta(ByVal nome As String) As Control
            ' Searches only the controls of the grid's own container, not the whole form, so the
            ' label has to sit beside the grid. The ControlCollection string indexer returns
            ' Nothing for an unknown name.
            Return dgvZoom.Parent.Controls(nome)
        End Function
    End Class

    <Fact>
    Public Sub ZoomProdotti_ElencaEScegliDalFileXML()
        Dim app = AttivazioneTests.Applicazione(Nothing, Nothing)
        Dim file = Path.Combine(app.CartellaXML, "TA20_ProdottiAlcoli.xml")
        ' Builds one Prodotto element from its number n. For n = 2 it gives CodificaAccise "C2",
        ' ProdottoCADD "000" & 2 = "0002" and DettaglioDenominazione "Dettaglio 2", which are the
        ' values the assertions expect.
        Dim prodotto = Function(n As Integer, cpa As String, nc As String) New XElement("Prodotto",
            New XAttribute("Progressivo", n), New XAttribute("CodificaAccise", "C" & n), New XAttribute("ProdottoCPA", cpa),
            New XAttribute("ProdottoNC", nc), New XAttribute("ProdottoTARIC", "00"), New XAttribute("ProdottoCADD", "000" & n),
            New XAttribute("Denominazione", "Prodotto " & n), New XAttribute("DettaglioDenominazione", "Dettaglio " & n),
            New XAttribute("UM", "L"), New XAttribute("Capitolo", "22"))
        ' Call is needed because a Visual Basic statement cannot begin with New. Saving overwrites
        ' any earlier file of that name.
        Call New XElement("TA20", prodotto(1, "V100", "22042111"), prodotto(2, "V200", "22043096")).Save(file)
        ' Finally deletes the file even when an assertion fails, so the second half of the test
        ' and later tests start without it.
        Try
            Using f As New ZoomProva(app)
                f.Show()
                Dim griglia = f.Griglia
                Assert.Equal(2, griglia.Rows.Count)
                ' Row 1 is the second product (V200). Making one of its cells current is what
                ' Seleziona reads.
                griglia.CurrentCell = griglia.Rows(1).Cells("ProdottoCPA")
                ' The button is found by its text, not its name. Single throws if no item, or more
                ' than one, says "Seleziona".
                f.Navigatore.Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Seleziona").PerformClick()
                Assert.Equal(DialogResult.OK, f.DialogResult)
                ' ProdottoTARIC is "00" for every element, and ProdottoCADD traces to "0002" from
                ' n = 2.
                Assert.Equal({"V200", "22043096", "00", "0002"}, {f.ProdottoCPA, f.ProdottoNC, f.ProdottoTARIC, f.ProdottoCADD})
                Assert.Equal("Dettaglio 2", f.Etichetta("lbDettaglioDenominazione").Text)
            End Using
        Finally
            IO.File.Delete(file)
        End Try
        ' Without the file the list is empty, and Seleziona leaves the codes empty.
        Using f As New ZoomProva(app)
            f.Show()
            ' After the file is deleted the grid has no rows. The codes read as "" rather than
            ' Nothing.
            Assert.Equal(0, f.Griglia.Rows.Count)
            Assert.Equal("", f.ProdottoCPA)
        End Using
    End Sub

    ''' <summary>The lookups on data the test makes, where the stored procedure's result would be.</summary>
    Private Class ZoomTabellaProva
        Inherits fZoom
        Public Sub New(ByVal dt As DataTable)
            ' CType makes Nothing a cStored so the call binds to the base constructor that takes
            ' one. No procedure runs: the fields below are loaded by hand with the test's table.
            ' PreparaCampi comes last because it works on data that must already be bound.
            MyBase.New(CType(Nothing, cStored), Nothing, "Tabella")
            mDT = dt : mView = dt.DefaultView : BS.DataSource = mView
            PreparaCampi()
        End Sub
    End Class

    Private Class ZoomClientiProva
        Inherits fZoomClienti
        Public Sub New(ByVal dt As DataTable)
            ' Same hand-loaded setup as ZoomTabellaProva, for the clients lookup. mView is
            ' dt.DefaultView, so the test can watch the form's filter through
            ' dt.DefaultView.Count.
            MyBase.New(CType(Nothing, cStored), Nothing, "Clienti")
            mDT = dt : mView = dt.DefaultView : BS.DataSource = mView
            PreparaCampi()
        End Sub
    End Class

    Private Class ZoomDocumentiProva
        Inherits fZoomDocumenti
        Public Sub New(ByVal dt As DataTable)
            MyBase.New(CType(Nothing, cStored), Nothing, "Documenti")
            mDT = dt : mView = dt.DefaultView : BS.DataSource = mView
            PreparaCampi()
        End Sub
    End Class

    ''' <summary>
    ''' Two accounts: 101 "Rossi" in Asti, and 102 with a DBNull description. The code columns are
    ''' Integer, so searches on them are numeric.
    ''' </summary>
    Private Shared Function Conti() As DataTable
        Dim dt As New DataTable()
        dt.Columns.Add("an_conto", GetType(Integer))
        dt.Columns.Add("an_descr1")
        dt.Columns.Add("an_citta")
        dt.Columns.Add("tm_conto", GetType(Integer))
        dt.Rows.Add(101, "Rossi", "Asti", 101)
        dt.Rows.Add(102, DBNull.Value, "Alba", 102)
        Return dt
    End Function

    ''' <summary>Types in the code box and clicks Cerca, as a user would.</summary>
    Private Shared Sub Cerca(ByVal f As Form, ByVal codice As String)
        ' Find with searchAllChildren True looks inside nested containers. Indexing with (0)
        ' throws if the form has no such control.
        f.Controls.Find("tbRicerca1", True)(0).Text = codice
        CType(f.Controls.Find("btnCerca", True)(0), Button).PerformClick()
    End Sub

    <Fact>
    Public Sub Zoom_SceltaDiUnCodiceSenzaDescrizione()
        Using f As New ZoomTabellaProva(Conti())
            f.Show()
            Dim griglia = CType(f.Controls.Find("dgvZoom", True)(0), DataGridView)
            ' Row 1 is account 102, the one whose an_descr1 is DBNull.
            griglia.CurrentCell = griglia.Rows(1).Cells(0)
            f.Controls.OfType(Of BindingNavigator)().Single().Items.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Seleziona").PerformClick()
            Assert.Equal(DialogResult.OK, f.DialogResult)
            ' The integer code comes back as the string "102", and the DBNull description as "".
            Assert.Equal({"102", ""}, {f.Codice, f.Descrizione})
        End Using
    End Sub

    <Fact>
    Public Sub ZoomClienti_UnNomeNelCodiceNonTrovaNulla()
        Dim dt = Conti()
        Using f As New ZoomClientiProva(dt)
            f.Show()
            Cerca(f, "Rossi")
            ' A name typed into the code box leaves zero rows in the shared view, even though
            ' "Rossi" is an an_descr1 value.
            Assert.Equal(0, dt.DefaultView.Count)
            Cerca(f, "102")
            ' Typing "102" filters down to exactly the one matching account.
            Assert.Equal(1, dt.DefaultView.Count)
        End Using
    End Sub

    <Fact>
    Public Sub ZoomDocumenti_MostraLaRicercaPerCodice()
        Dim dt = Conti()
        Using f As New ZoomDocumentiProva(dt)
            f.Show()
            Assert.Equal("Codice cliente", f.Controls.Find("lbRicerca1", True)(0).Text)
            Assert.False(f.Controls.Find("tbRicerca2", True)(0).Visible)
            ' No account has code "A1", so the view ends empty.
            Cerca(f, "A1")
            Assert.Equal(0, dt.DefaultView.Count)
        End Using
    End Sub

    ''' <summary>A list on data the test makes; ChiamaSalva stands where cTabella.Salva would run sp&lt;T&gt;Del.</summary>
    Private Class ListaProva
        Inherits fLista
        ''' <summary>
        ''' Answers handed back by ChiamaSalva in the order they were queued. Dequeue throws when it
        ''' runs out, so each extra save request fails the test.
        ''' </summary>
        Public ReadOnly Esiti As New Queue(Of DialogResult)
        Public Sub New(ByVal dt As DataTable)
            mDT = dt
            BS.DataSource = dt
            PreparaCampi()
        End Sub
        Protected Overrides Sub PreparaCampi()
            MyBase.PreparaCampi()
            ' The Codice column is bound through DataPropertyName, and the grid is pointed at BS
            ' only after the base has prepared its fields.
            dgvLista.Columns.Add(New DataGridViewTextBoxColumn With {.Name = "Codice", .DataPropertyName = "Codice"})
            dgvLista.DataSource = BS
        End Sub
        Protected Overrides Function ChiamaSalva() As DialogResult
            Return Esiti.Dequeue()
        End Function
        Public Function Elimina() As Boolean
            ' Deletes the row at the binding source's current position.
            Return EliminaRecord(BS.Position)
        End Function
        Public ReadOnly Property Griglia As DataGridView
            Get
                Return dgvLista
            End Get
        End Property
        Public ReadOnly Property Navigatore As BindingNavigator
            Get
                Return BN
            End Get
        End Property
        Public ReadOnly Property Posizione As Integer
            Get
                Return BS.Position
            End Get
        End Property
    End Class

    <Fact>
    Public Sub Lista_EliminaFinoAlSalvataggio()
        Dim dt As New DataTable()
        dt.Columns.Add("Codice")
        For Each c In {"A", "B", "C"} : dt.Rows.Add(c) : Next
        ' AcceptChanges marks the rows Unchanged, so a delete marks a row Deleted. dt.Select()
        ' with no arguments skips Deleted rows, and the counts below rely on that.
        dt.AcceptChanges()
        Using f As New ListaProva(dt)
            f.Show()
            Assert.Equal(3, f.Griglia.Rows.Count)
            Assert.NotNull(f.Navigatore.Items("bniModifica").Image)
            ' Moves to "B", position 1.
            f.Navigatore.Items("bniSuccessivo").PerformClick()
            ' No: the save is refused, the row comes back.
            f.Esiti.Enqueue(DialogResult.No)
            ' With No the delete reports False, all three rows are still present and the position
            ' stays on "B".
            Assert.False(f.Elimina())
            Assert.Equal(3, dt.Select().Length)
            Assert.Equal(1, f.Posizione)
            ' Yes asks again; OK ends with the row deleted.
            f.Esiti.Enqueue(DialogResult.Yes)
            f.Esiti.Enqueue(DialogResult.OK)
            ' Yes leads to a second save request, which is answered OK. Both queued answers are
            ' used up, and "B" is gone.
            Assert.True(f.Elimina())
            Assert.Equal(0, f.Esiti.Count)
            Assert.Equal({"A", "C"}, dt.Select().Select(Function(r) CStr(r!Codice)))
        End Using
    End Sub

    ''' <summary>A record form on data the test makes; ChiamaSalva stands where cTabella.Salva would run sp&lt;T&gt;Ins/Upd.</summary>
    Private Class RecordProva
        Inherits fRecord
        ''' <summary>
        ''' Each ChiamaSalva call increments Salvataggi and returns Esito, so the test controls the
        ''' outcome of every save.
        ''' </summary>
        Public Esito As DialogResult = DialogResult.OK
        Public Salvataggi As Integer
        Public ReadOnly txtCodice As New TextBox With {.Name = "txtCodice"}
        Public Sub New(ByVal dt As DataTable, ByVal posizione As Integer)
            oDT = dt
            mPosition = posizione
            Controls.Add(txtCodice)
            BS.DataSource = dt
            ' With OnValidation the typed text reaches the row only when the box is validated or
            ' the binding is written. The final dt.Rows(0) check shows the save path does this.
            txtCodice.DataBindings.Add(New Binding("Text", BS, "Codice", True, DataSourceUpdateMode.OnValidation))
            ' -1 asks for a new row through AddNew, which is what Nuovo (Inserimento) then
            ' reports. Any other value positions BS on an existing row.
            If posizione = -1 Then BS.AddNew() Else BS.Position = posizione
            PreparaCampi()
        End Sub
        Protected Overrides Function ChiamaSalva() As DialogResult
            Salvataggi += 1
            Return Esito
        End Function
        Public Sub Tasto(ByVal k As Keys)
            ' Calls OnKeyDown directly, so the key reaches the form whatever control has focus.
            OnKeyDown(New KeyEventArgs(k))
        End Sub
        Public ReadOnly Property Nuovo As Boolean
            Get
                Return Inserimento
            End Get
        End Property
    End Class

    <Fact>
    Public Sub Record_ConfermaSalvaEChiude()
        Dim dt As New DataTable()
        dt.Columns.Add("Codice")
        ' Mono validates the fields again on Close (.NET does not, with AutoValidate off), so the
        ' saved form still asks "Uscire senza salvare le modifiche?": answered Yes, as a user would.
        Dim domande = 0
        Aiuti.ConDialoghi(Sub(x)
                              ' Counts only modal forms and answers each one Yes.
                              If x.Modal Then domande += 1 : x.DialogResult = DialogResult.Yes
                          End Sub, Sub()
        Using f As New RecordProva(dt, -1)
            f.Show()
            Assert.True(f.Nuovo)
            f.txtCodice.Text = "NUOVO"
            ' Cancel keeps the form open; OK (F11) saves the row and closes.
            f.Esito = DialogResult.Cancel
            f.Tasto(Keys.F11)
            Assert.True(f.Visible)
            f.Esito = DialogResult.OK
            f.Tasto(Keys.F11)
            ' One save for the Cancel and one for the OK. Only after the OK does the form hide.
            Assert.Equal(2, f.Salvataggi)
            Assert.False(f.Visible)
            Assert.Equal("NUOVO", dt.Rows(0)!Codice)
        End Using
        End Sub)
        ' Exactly one modal question was asked during the whole sequence.
        Assert.Equal(1, domande)
    End Sub

    <Fact>
    Public Sub ElencoAziende_SiFermaAlDatabase()
        ' Without SQL Server the company list stops where cAziende asks the server for the table's
        ' fields (cDB.TrovaCampiTabella through cStored), after the errors cDB shows.
        Dim app As cApplicazione = Nothing
        Dim cfg = Aiuti.Cartella()
        Dim visti = Aiuti.ConDialoghi(AddressOf Aiuti.Chiudi, Sub()
                ' Connect Timeout=2 keeps the failed connection attempts short.
                app = New cApplicazione("Accise", "S", cfg, "Data Source=127.0.0.1,1;Initial Catalog=ARCPROC;User ID=sa;Password=x;Connect Timeout=2")
                Assert.Throws(Of IndexOutOfRangeException)(Function() New Accise.Aziende.fAzienda(app))
            End Sub)
        ' Activation did not succeed, yet DBArcproc was still created. The seen forms include
        ' "Attivazione procedura" and at least one more, and the failure message lists them all.
        Assert.False(app.Attivata)
        Assert.NotNull(app.DBArcproc)
        Assert.Contains("Attivazione procedura", visti)
        Assert.True(visti.Count > 1, String.Join("|", visti))
    End Sub

End Class
