' Stand-in for the host's standard form FRMMGHLAR: the search list of the articles (ARTICO) by
' code or description. The query is a list of conditions joined by "§" (CreaQuery), which the
' project's FROMGHLAR extends with the filter handed in oParam.strIntegr; the host opens FROMGHLAR
' in its place.
Public Class FRMMGHLAR
    Inherits FRM__CHIL

    Public oParam As CLE__CLDP
    Public oCldArti As CLD__BASE
    Public dsArti As New DataSet
    Public dcArti As New BindingSource
    Public WithEvents pnTop As NTSPanel
    Public WithEvents lbCerca As NTSLabel
    Public WithEvents edCerca As NTSTextBoxStr
    Public WithEvents cmdCerca As NTSButton
    Public WithEvents grArti As NTSGrid
    Public WithEvents grvArti As NTSGridView

    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "",
                         Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oParam = If(Param, New CLE__CLDP)
        DittaCorrente = If(Ditta <> "", Ditta, oApp.Ditta)
        InitializeComponent()
        oCldArti = New CLD__BASE
        oCldArti.Init(oApp)
        Return True
    End Function

    Public Overrides Sub InitializeComponent()
        pnTop = New NTSPanel
        lbCerca = New NTSLabel
        edCerca = New NTSTextBoxStr
        cmdCerca = New NTSButton
        grArti = New NTSGrid
        grvArti = New NTSGridView
        Me.ClientSize = New Size(640, 420)
        Me.Text = "Ricerca articoli"
        pnTop.Dock = DockStyle.Top
        pnTop.Height = 36
        lbCerca.Text = "Codice o descrizione"
        lbCerca.Location = New Point(8, 10)
        lbCerca.Size = New Size(130, 20)
        edCerca.Location = New Point(140, 8)
        edCerca.Size = New Size(250, 20)
        cmdCerca.Text = "Cerca"
        cmdCerca.Location = New Point(400, 6)
        pnTop.Controls.AddRange(New Control() {lbCerca, edCerca, cmdCerca})
        grArti.Dock = DockStyle.Fill
        grArti.MainView = grvArti
        grvArti.GridControl = grArti
        Dim nIdx As Integer = 0
        For Each s As String() In New String()() {New String() {"ar_codart", "Articolo"}, New String() {"ar_descr", "Descrizione"},
                                                  New String() {"ar_hhcodcategoria", "Categoria"}, New String() {"ar_hhcodstatofisico", "Stato fisico"}}
            Dim c As New NTSGridColumn
            c.Name = s(0)
            c.FieldName = s(0)
            c.Caption = s(1)
            c.Visible = True
            c.VisibleIndex = nIdx
            nIdx += 1
            grvArti.Columns.Add(c)
        Next
        Me.Controls.Add(grArti)
        Me.Controls.Add(pnTop)
    End Sub

    Public Overridable Sub InitControls()
        edCerca.NTSSetParam(oMenu, "Codice o descrizione", 50, True)
        grvArti.NTSSetParam(oMenu, "Articoli")
        grvArti.NTSAllowInsert = False
        grvArti.NTSAllowDelete = False
        grvArti.NTSAllowUpdate = False
    End Sub

    Public Overridable Sub BindControls()
        grArti.DataSource = dcArti
    End Sub

    Private Sub FRMMGHLAR_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        InitControls()
        BindControls()
    End Sub

    ''' <summary>The column strCampo as the query names it (of table ARTICO).</summary>
    Public Function SetPA(ByVal strCampo As String) As String
        Return "artico." & strCampo
    End Function

    ''' <summary>strValore as an SQL string.</summary>
    Public Function FormatRptSql(ByVal strValore As String) As String
        Return "'" & CLN__STD.NTSCStr(strValore).Replace("'", "''") & "'"
    End Function

    ''' <summary>The conditions of the search, joined by "§" (the typed text is the value @p1).</summary>
    Public Overridable Function CreaQuery(ByRef strQuery As String) As Boolean
        strQuery = SetPA("codditt") & " = @p0"
        If edCerca.Text.Trim <> "" Then strQuery &= "§(" & SetPA("ar_codart") & " LIKE @p1 OR " & SetPA("ar_descr") & " LIKE @p1)"
        Return True
    End Function

    ''' <summary>Lists the articles that meet the conditions of CreaQuery.</summary>
    Public Overridable Sub cmdCerca_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdCerca.Click
        Try
            Dim strQuery As String = ""
            If Not CreaQuery(strQuery) Then Return
            Dim dtt As DataTable = HostDati.Leggi("SELECT * FROM artico WHERE " & String.Join(" AND ", strQuery.Split("§"c)) &
                                                  " ORDER BY ar_codart", DittaCorrente, "%" & edCerca.Text.Trim & "%")
            dtt.TableName = "ARTICO"
            If dsArti.Tables.Contains("ARTICO") Then dsArti.Tables.Remove("ARTICO")
            dsArti.Tables.Add(dtt)
            dcArti.DataSource = dtt
            grArti.DataSource = dcArti
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
End Class
