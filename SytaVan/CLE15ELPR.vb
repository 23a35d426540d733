''' <summary>
''' Manages the table that pairs article prices with grade bands for a year, advance and quality. It
''' sets column defaults for new rows, checks edits column by column, checks pending rows before
''' saving and starts the price calculation. Column checks are routed by reflection to public
''' methods named after the column, so a subclass adds a check just by defining a BeforeColUpdate_
''' or AfterColUpdate_ method. Database work goes through oCldTabe, which Init sets and which every
''' later method relies on.
''' </summary>
Public Class CLE15ELPR
    Inherits CLE__BASE

    Public oCldTabe As CLD15ELPR
    ''' <summary>
    ''' These fixed values are exposed read-only by the matching properties below, and nothing in
    ''' this class changes them.
    ''' </summary>
    Private Moduli_P As Integer = 548
    Private ModuliExt_P As Integer = 4096 + 0 + 0

    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0

    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    Public ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property

    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property

    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

    Public Overrides Function Init(ByRef App As CLE__APP, ByRef oScriptEngine As INT__SCRIPT, ByRef oCleLbmenu As Object, ByVal strTabella As String, ByVal bFiller1 As Boolean, ByVal strFiller1 As String, ByVal strFiller2 As String) As Boolean
        ' The name is replaced only while it still holds the generic value, so a name already
        ' chosen elsewhere is kept; the swap happens before the base Init runs.
        If strNomeDal = "BD__BASE" Then strNomeDal = "BD15ELPR"
        MyBase.Init(App, oScriptEngine, oCleLbmenu, strTabella, False, "", "")
        ' oCldBase is read only after MyBase.Init has returned. It is kept typed as CLD15ELPR so
        ' that CheckRecordEsistente and Elabora can be called on it. Init always reports True.
        oCldTabe = oCldBase
        oCldTabe.Init(oApp)
        Return True
    End Function

    Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)
        '------------------------------------------------------------------------------
        'Ritorna il valore di default per i campi non nulli delle tabelle
        '------------------------------------------------------------------------------
        Try
            ' The setting is read with "0" as its default; a blank answer becomes "-1" only when
            ' oApp.ScriviActlogD is set, and otherwise stays blank.
            strActLog = oCldTabe.GetSettingBus("BS15ELPR", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
            If strActLog = " " Then If oApp.ScriviActlogD Then strActLog = "-1"
            strActLogProg = "BS15ELPR"
            strActLogNomOggLog = "hhprzgrado"
            strActLogDesLog = oApp.Tr(Me, 128058229647864100, "dati relativi all'abbinamento prezzi/gradi")
            ' New rows start with year and grade range 0, advance "1" and quality "O", and are
            ' tagged with the current company.
            ds.Tables("hhprzgrado").Columns("gp_anno").DefaultValue = 0
            ds.Tables("hhprzgrado").Columns("gp_da").DefaultValue = 0
            ds.Tables("hhprzgrado").Columns("gp_a").DefaultValue = 0
            ds.Tables("hhprzgrado").Columns("gp_acconto").DefaultValue = "1"
            ds.Tables("hhprzgrado").Columns("gp_qualita").DefaultValue = "O"
            ds.Tables("hhprzgrado").Columns("codditt").DefaultValue = strDittaCorrente
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    Public Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        '------------------------------------------------------------------------------
        'Controlli della Colonna Prima del Salvataggio
        '------------------------------------------------------------------------------
        Dim strErrore As String = ""
        Try
            ' The generic cell check runs first. If it fails, the exception is handled by GestErr
            ' below and the column's own handler is skipped.
            If Not CheckCellaShort(e, strErrore) Then Throw New NTSException(strErrore)
            ' GetType returns the runtime type, so handlers defined in a derived class are found
            ' too. The name is lowercased, so a change to gp_codart looks for
            ' BeforeColUpdate_gp_codart, and a column with no handler is accepted. The Boolean
            ' returned by the handler is not examined here.
            Dim rmi As System.Reflection.MethodInfo = MyBase.GetType.GetMethod("BeforeColUpdate_" & e.Column.ColumnName.ToLower)
            If rmi IsNot Nothing Then
                rmi.Invoke(Me, New Object() {sender, e})
            End If
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    Public Overridable Function BeforeColUpdate_gp_codart(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) As Boolean
        '------------------------------------------------------------------------------
        'Controlli della Colonna Prima del Salvataggio
        '------------------------------------------------------------------------------
        Dim strErrore As String = "", bRes As Boolean = True
        Try
            Dim strDescr As String = ""
            ' A blank code skips validation. bRes stays True, so gp_descr is then set to the empty
            ' description.
            If e.ProposedValue.ToString.Trim <> "" Then
                ' Codes are kept in upper case, so "ab12" is proposed as "AB12" before the lookup.
                If e.ProposedValue.ToString <> e.ProposedValue.ToString.ToUpper Then e.ProposedValue = e.ProposedValue.ToString.ToUpper
                ' The code is checked against ARTICO for the current company; strDescr, passed
                ' into this call, is what gets copied to gp_descr below.
                bRes = oCldTabe.ValCodiceDb(e.ProposedValue.ToString, strDittaCorrente, "ARTICO", "S", strDescr, Nothing)
                If Not bRes Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127792254860934700, "Codice articolo |" & e.ProposedValue.ToString & "| non corretto")))
                    ' Putting back the row's current value cancels the edit, so the rejected code
                    ' never reaches the row while the message goes out through the remote event.
                    e.ProposedValue = e.Row(e.Column.ColumnName)
                    bRes = False
                End If
            End If
            If bRes Then e.Row.Item("gp_descr") = strDescr
        Catch ex As Exception
            GestErr(ex, Me)
            bRes = False
        End Try
        Return bRes
    End Function

    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Try
            ' This uses the same reflection dispatch as BeforeColUpdate, looking for
            ' AfterColUpdate_ plus the lowercased column name; if none exists, nothing happens.
            Dim rmi As System.Reflection.MethodInfo = MyBase.GetType.GetMethod("AfterColUpdate_" & e.Column.ColumnName.ToLower)
            If rmi IsNot Nothing Then
                rmi.Invoke(Me, New Object() {sender, e})
            End If
        Catch ex As Exception
            GestErr(ex, Me)
        End Try
    End Sub

    Public Overrides Function TestPreSalva() As Boolean
        Dim dtrCurr() As DataRow
        Dim lCounter As Integer = 0
        Dim bResult As Boolean = True

        Try
            ' Only rows added or modified since the last accept are checked; deleted and unchanged
            ' rows are ignored.
            dtrCurr = dsShared.Tables("hhprzgrado").Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            ' The loop stops at the first failing row, so one save attempt raises at most one
            ' message even when several rows are wrong.
            For lCounter = 0 To dtrCurr.Length - 1
                If dtrCurr(lCounter).Item("gp_codart").ToString.Trim = "" Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087187581, "Inserire un codice articolo valido.")))
                    bResult = False
                    Exit For
                End If
                ' The duplicate check only queries rows in Added state, so modified rows always
                ' pass it.
                If oCldTabe.CheckRecordEsistente(strDittaCorrente, dtrCurr(lCounter)) Then
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087187583, "Record già presente con queste caratteristiche")))
                    bResult = False
                    Exit For
                End If
            Next lCounter
        Catch ex As Exception
            GestErr(ex, Me)
            bResult = False
        End Try
        Return bResult
    End Function

    Public Overridable Function Elabora(ByVal Anno As Integer, ByVal Acconto As String, ByVal UsaMontegradi As Boolean, ByRef Errori As List(Of String)) As Boolean
        Dim lErr As Integer = 0, bResult As Boolean = True
        Try
            ' The caller's list is emptied first so that it holds only messages from this run.
            Errori.Clear()
            ' The result is True even when Errori has entries, such as missing prices or no
            ' movements for the year; it is False only when an exception occurs.
            bResult = oCldTabe.Elabora(strDittaCorrente, Anno, Acconto, UsaMontegradi, Errori)
        Catch ex As Exception
            GestErr(ex, Me)
            bResult = False
        End Try
        Return bResult
    End Function
End Class
