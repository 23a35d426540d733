''' <summary>
''' Shows the companies read through cAziende in a read-only grid. A toolbar button raises
''' AttivaAzienda with the selected company's code and closes the form. The constructor taking the
''' application chains to the parameterless one, then builds cAziende on the application's
''' connection, which loading and rereading use.
''' </summary>
Public Class fAzienda
	Inherits Libreria.fLista
	Dim mAziende As cAziende

	Public Sub New()
		MyBase.New()
		InitializeComponent()
		' The columns are created here but only added to the grid and configured in PreparaCampi.
		Azienda = New DataGridViewTextBoxColumn
		Descrizione = New DataGridViewTextBoxColumn
	End Sub

	Public Sub New(vApp As Libreria.cApplicazione)
		Me.New()
		MyBase.mApp = vApp
		mAziende = New cAziende(mApp.DBArcproc.Connessione)
		' The button goes on the base form's navigator, and its click is wired directly to
		' bniAttiva_Click.
		btiAttivaAzienda = MyBase.BN.Items.Add("Scegli azienda", My.Resources.imgNuovo16, AddressOf bniAttiva_Click)
		btiAttivaAzienda.ToolTipText = "Attiva l'azienda selezionata"
	End Sub

	Private Sub bniAttiva_Click(sender As Object, e As EventArgs)
		' The code comes from the current row of the binding source; the event hands it on, then the
		' form closes.
		If MyBase.BS.Current Is Nothing Then Exit Sub
		Dim vAzienda As String = CType(MyBase.BS.Current, DataRowView)!AzCodaz
		RaiseEvent AttivaAzienda(Me, New AttivaAziendaEventArgs(vAzienda))
		Me.Close()
	End Sub

	Private Sub fAziende_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
		Me.Icon = My.Resources.icoBuilding

		Text = "Aziende"
		mDT = mAziende.Leggi(False)
		BS.DataSource = mDT
		PreparaCampi()
		' Adding, deleting, editing, rereading, preview and printing are all switched off, so the
		' list is only browsed and chosen from.
		bniAggiungi.Enabled = False
		bniElimina.Enabled = False
		bniModifica.Enabled = False
		bniRileggi.Enabled = False
		bniAnteprima.Enabled = False
		bniStampa.Enabled = False
	End Sub
	Protected Overrides Function ChiamaSalva() As DialogResult
		Return mAziende.Salva(mDT)
	End Function

	Protected Overrides Sub PreparaCampi()
		MyBase.PreparaCampi()

		dgvLista.Columns.AddRange(Azienda, Descrizione)

		With Azienda
			.HeaderText = "Azienda"
			.Name = "Azienda"
			.ReadOnly = True
			' DataPropertyName binds each column to a table field, AzCodaz here and AzDescr below.
			.DataPropertyName = "AzCodaz"
			.Width = 90
		End With

		With Descrizione
			.HeaderText = "Descrizione"
			.Name = "Descrizione"
			.ReadOnly = True
			.DataPropertyName = "AzDescr"
			.AutoSizeMode = DataGridViewAutoSizeColumnMode.Fill
		End With

		dgvLista.DataSource = BS
	End Sub

	''' <summary>
	''' Left empty, so moving between records updates nothing beyond the grid.
	''' </summary>
	Protected Overrides Sub VisuaRecord(Posizione As Integer)
	End Sub
	Protected Overrides Sub RileggiTabella()
		MyBase.RileggiTabella()
		' The table is read again and rebound, replacing the grid's data.
		mDT = mAziende.Leggi(False)
		BS.DataSource = mDT
	End Sub

	Protected Overrides Sub bniElimina_Click(sender As Object, e As EventArgs)
		' The name is compared with the active database name and with "BASE", and deletion is
		' refused for either.
		Dim vNome As String = mDT.Rows(MyBase.BS.Position)!Azienda
		If vNome = mApp.DBArcproc.NomeDbSQL Then
			MessageBox.Show("Non è possibile eliminare l'azienda attiva.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If
		If vNome = "BASE" Then
			MessageBox.Show("Non è possibile eliminare l'archivio principale.", My.Application.Info.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
			Exit Sub
		End If
		If MessageBox.Show("Eliminare il record e l'archivio con tutte le informazioni di questo comune?", My.Application.Info.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
			If MyBase.EliminaRecord(MyBase.BS.Position) = True Then
				'Altre eventuali procedure
			End If
		End If
	End Sub

	''' <summary>
	''' Handlers receive the chosen company's code in the event arguments.
	''' </summary>
	Public Event AttivaAzienda(sender As Object, e As AttivaAziendaEventArgs)
End Class
