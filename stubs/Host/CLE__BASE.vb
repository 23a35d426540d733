' Stand-in for the host's entity base class CLE__BASE: Init creates the data layer named by
' strNomeDal ("BD__BASE" -> CLD__BASE, "BDxxxx" -> CLDxxxx or its CLH customisation), and
' Apri/Nuovo/Ripristina/Salva handle the table strNomeTabella of the current company in dsShared.
Public Class CLE__BASE
    Implements CLE__BASN
    Public strNomeDal As String = "BD__BASE"
    Public ocldBase As CLD__BASE
    Public oApp As CLE__APP
    Public oScript As INT__SCRIPT
    Public oCleComm As Object
    Public strDittaCorrente As String = ""
    Public strNomeTabella As String = ""
    Public dsShared As DataSet
    Public bHasChanges As Boolean = False
    Public strPrevCelValue As String = ""
    ' Activity log: "-1" when on; program, object name and description of what is logged.
    Public strActLog As String = "0"
    Public strActLogProg As String = ""
    Public strActLogNomOggLog As String = ""
    Public strActLogDesLog As String = ""

    Public Event RemoteEvent As NTSEventHandler Implements CLE__BASN.RemoteEvent

    Public Overridable Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object,
                                     ByVal strTabella As String, ByVal bRemoting As Boolean, ByVal strRemoteServer As String,
                                     ByVal strRemotePort As String) As Boolean
        oApp = App
        If App IsNot Nothing AndAlso strDittaCorrente = "" Then strDittaCorrente = App.Ditta
        oScript = oScriptEngine
        oCleComm = oCleLbmenu
        strNomeTabella = strTabella
        ocldBase = CType(HostLoader.CreaOggetto(strNomeDal), CLD__BASE)
        ocldBase.Init(oApp)
        Return True
    End Function

    ''' <summary>Init with the table only (FRM15ELFA) or also the remoting flag (FRM15DUAR): no remoting.</summary>
    Public Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, Optional ByVal bRemoting As Boolean = False) As Boolean
        Return Init(App, oScriptEngine, oCleLbmenu, strTabella, bRemoting, "", "")
    End Function

    ''' <summary>Raises RemoteEvent (the form shows the message or asks the question in e).</summary>
    Public Overridable Sub ThrowRemoteEvent(ByRef e As NTSEventArgs)
        RaiseEvent RemoteEvent(Me, e)
    End Sub

    ''' <summary>The extra modules enabled for company strDitta: none in this stand-in.</summary>
    Public Overridable Function ModuliDittaDitt(ByVal strDitta As String) As Integer
        Return 0
    End Function

    Private Sub Errore(ByVal ex As Exception)
        If GestErrorCallThrow() Then
            Throw New NTSException(GestError(ex, Me, "", oApp.InfoError, "", False))
        Else
            ThrowRemoteEvent(New NTSEventArgs("", GestError(ex, Me, "", oApp.InfoError, "", False)))
        End If
    End Sub

#Region "Table strNomeTabella"
    ''' <summary>Loads the rows of strNomeTabella of company strDitta into ds (dsShared), with the
    ''' database's and SetDefaultValue's defaults, and hooks the column-update handlers.</summary>
    Public Overridable Function Apri(ByVal strDitta As String, ByRef ds As DataSet) As Boolean
        Try
            strDittaCorrente = strDitta
            If Not ocldBase.LeggiTabellaSemplice(strDitta, strNomeTabella, ds, False, "") Then Return False
            ocldBase.SetTableDefaultValueFromDB(strNomeTabella, ds)
            SetDefaultValue(ds)
            dsShared = ds
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanging, AddressOf ColonnaInCambio
            AddHandler dsShared.Tables(strNomeTabella).ColumnChanged, AddressOf ColonnaCambiata
            AddHandler dsShared.Tables(strNomeTabella).RowDeleted, AddressOf RigaCancellata
            bHasChanges = False
            Return True
        Catch ex As Exception
            Errore(ex)
            Return False
        End Try
    End Function

    Private Sub ColonnaInCambio(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        strPrevCelValue = CLN__STD.NTSCStr(e.Row(e.Column))
        BeforeColUpdate(sender, e)
    End Sub

    Private Sub ColonnaCambiata(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        ' A bound control writing back the value the row already holds (a new row: its default) is no change.
        If Not Equals(If(e.Row.HasVersion(DataRowVersion.Original), e.Row(e.Column, DataRowVersion.Original), e.Column.DefaultValue), e.Row(e.Column)) Then bHasChanges = True
        AfterColUpdate(sender, e)
    End Sub

    Private Sub RigaCancellata(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        bHasChanges = True
    End Sub

    Public Overridable Sub SetDefaultValue(ByRef ds As DataSet)
    End Sub

    Public Overridable Sub BeforeColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
    End Sub

    Public Overridable Sub AfterColUpdate(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
    End Sub

    Public Overridable Function TestPreSalva() As Boolean
        Return True
    End Function

    ''' <summary>True when rows were changed since the last Apri or Salva (a new row nobody typed in is then dropped).</summary>
    Public Overridable Function RecordIsChanged() As Boolean
        If bHasChanges Then ScartaNuoviNonToccati(Nothing)
        Return bHasChanges
    End Function

    ''' <summary>Drops the new rows but drTieni that hold only their columns' defaults: nobody typed in them, they are no record.</summary>
    Private Sub ScartaNuoviNonToccati(ByVal drTieni As DataRow)
        Dim bChanges As Boolean = bHasChanges
        For Each dr As DataRow In dsShared.Tables(strNomeTabella).Select(Nothing, Nothing, DataViewRowState.Added)
            If dr IsNot drTieni AndAlso dr.Table.Columns.Cast(Of DataColumn).All(Function(c) Equals(dr(c), c.DefaultValue)) Then dr.Delete()
        Next
        bHasChanges = bChanges
    End Sub

    ''' <summary>Adds a new row (with the columns' default values), in place of one left untouched: a change from the first value written into it.</summary>
    Public Overridable Sub Nuovo()
        Try
            Dim dr As DataRow = dsShared.Tables(strNomeTabella).NewRow()
            dsShared.Tables(strNomeTabella).Rows.Add(dr)
            ScartaNuoviNonToccati(dr)
        Catch ex As Exception
            Errore(ex)
        End Try
    End Sub

    ''' <summary>Reverts row nRow of the rows matching strFilter.</summary>
    Public Overridable Function Ripristina(ByVal nRow As Integer, ByVal strFilter As String) As Boolean
        Try
            Dim dr As DataRow = dsShared.Tables(strNomeTabella).Select(strFilter)(nRow)
            ' as under .NET, also a row without changes raises Rollback (its bound boxes show it again)
            If dr.RowState = DataRowState.Unchanged Then dr.SetModified()
            dr.RejectChanges()
            bHasChanges = False
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>Writes the changed rows but the untouched new ones (TestPreSalva first, unless deleting).</summary>
    Public Overridable Function Salva(ByVal bDelete As Boolean) As Boolean
        Try
            If Not bDelete AndAlso Not TestPreSalva() Then Return False
            ScartaNuoviNonToccati(Nothing)
            Dim dt As DataTable = dsShared.Tables(strNomeTabella)
            If Not ocldBase.ScriviTabellaSemplice(strDittaCorrente, strNomeTabella, dt, strActLogProg, strActLogNomOggLog, strActLogDesLog) Then Return False
            bHasChanges = False
            Return True
        Catch ex As Exception
            Errore(ex)
            Return False
        End Try
    End Function
#End Region
End Class
