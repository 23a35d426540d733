' Stand-in for the host's standard form FRMVEFIDO: the search of the warehouse documents (TESTMAG)
' by reference, listed in the grid SEDOC. The project's FROVEFIDO customises it (the host opens
' FROVEFIDO in its place): it adds filter fields to the top frame and filters dcSedo after the
' search (cmdRicerca_Click).
Public Class FRMVEFIDO
    Inherits FRM__CHIL

    Public oCallParams As CLE__CLDP
    Public oCldDocu As CLD__BASE
    Public dsSedo As New DataSet
    Public dcSedo As New BindingSource
    Public WithEvents pnPage1_top As NTSPanel
    Public WithEvents fmPage1_top As NTSGroupBox
    Public WithEvents lbRiferim As NTSLabel
    Public WithEvents edRiferim As NTSTextBoxStr
    Public WithEvents cmdRicerca As NTSButton
    Public WithEvents grSedoc As NTSGrid
    Public WithEvents grvSedoc As NTSGridView

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "",
                         Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        DittaCorrente = If(Ditta <> "", Ditta, oApp.Ditta)
        InitializeComponent()
        oCldDocu = New CLD__BASE
        oCldDocu.Init(oApp)
        Return True
    End Function

    Public Overrides Sub InitializeComponent()
        pnPage1_top = New NTSPanel
        fmPage1_top = New NTSGroupBox
        lbRiferim = New NTSLabel
        edRiferim = New NTSTextBoxStr
        cmdRicerca = New NTSButton
        grSedoc = New NTSGrid
        grvSedoc = New NTSGridView
        Me.ClientSize = New Size(760, 460)
        Me.Text = "Ricerca documenti"
        pnPage1_top.Dock = DockStyle.Top
        pnPage1_top.Height = 64
        fmPage1_top.Dock = DockStyle.Fill
        fmPage1_top.Text = "Filtri"
        lbRiferim.Text = "Riferimento"
        lbRiferim.Location = New Point(4, 24)
        lbRiferim.Size = New Size(128, 20)
        edRiferim.Location = New Point(136, 22)
        edRiferim.Size = New Size(150, 20)
        cmdRicerca.Text = "Ricerca"
        cmdRicerca.Location = New Point(600, 20)
        fmPage1_top.Controls.AddRange(New Control() {lbRiferim, edRiferim, cmdRicerca})
        pnPage1_top.Controls.Add(fmPage1_top)
        grSedoc.Dock = DockStyle.Fill
        grSedoc.MainView = grvSedoc
        grSedoc.ViewCollection.Add(grvSedoc)
        grvSedoc.GridControl = grSedoc
        Dim nIdx As Integer = 0
        For Each s As String() In New String()() {New String() {"tm_tipork", "Tipo"}, New String() {"tm_anno", "Anno"}, New String() {"tm_serie", "Serie"},
                                                  New String() {"tm_numdoc", "Numero"}, New String() {"tm_datdoc", "Data"},
                                                  New String() {"tm_conto", "Conto"}, New String() {"tm_riferim", "Riferimento"}}
            Dim c As New NTSGridColumn
            c.Name = s(0)
            c.FieldName = s(0)
            c.Caption = s(1)
            c.Visible = True
            c.VisibleIndex = nIdx
            nIdx += 1
            grvSedoc.Columns.Add(c)
        Next
        Me.Controls.Add(grSedoc)
        Me.Controls.Add(pnPage1_top)
    End Sub

    Public Overridable Sub InitControls()
        InitControlsBeginEndInit(Me, False)
        edRiferim.NTSSetParam(oMenu, "Riferimento", 50, True)
        grvSedoc.NTSSetParam(oMenu, "Documenti")
        grvSedoc.NTSAllowInsert = False
        grvSedoc.NTSAllowDelete = False
        grvSedoc.NTSAllowUpdate = False
        InitControlsBeginEndInit(Me, True)
    End Sub

    Private Sub FRMVEFIDO_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InitControls()
    End Sub

    ''' <summary>Lists the documents of the company whose reference starts with edRiferim.</summary>
    Public Overridable Sub cmdRicerca_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdRicerca.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim dtt As DataTable = HostDati.Leggi("SELECT * FROM testmag WHERE codditt = @p0 AND IFNULL(tm_riferim, '') LIKE @p1" &
                                                  " ORDER BY tm_anno, tm_tipork, tm_serie, tm_numdoc", DittaCorrente, edRiferim.Text.Trim & "%")
            dtt.TableName = "SEDOC"
            If dsSedo.Tables.Contains("SEDOC") Then dsSedo.Tables.Remove("SEDOC")
            dsSedo.Tables.Add(dtt)
            dcSedo.Filter = ""
            dcSedo.DataSource = dtt
            grSedoc.DataSource = dcSedo
        Catch ex As Exception
            GestErr(ex, Me, "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
End Class
