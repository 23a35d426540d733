' Keeps the "tabhhra" table of a shared DataSet, which holds collection centre records, consistent
' while it is edited. SetDefaultValue prepares activity-log settings and column defaults. The
' column-change hooks build a method name from the changed column and invoke it by reflection, so
' per-column rules such as the duplicate-code check for tb_codhhra run without explicit wiring.
' TestPreSalva checks added and edited rows before a save. Exceptions in these methods are passed
' to GestErr and not rethrown. The six read-only properties only expose fields, and of these only
' Moduli_P starts non-zero.
Imports System.Reflection

Public Class CLE15HHRA
    Inherits CLE__BASE

    'i moduli di ogni ditta possono essere aperti in quattro modalita' : normale, esterno, supddito, subdolo
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    ''' <summary>numero del modulo
    ''' </summary>
    Public ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property

    ''' <summary>numero del modulo
    ''' </summary>
    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property

    ''' <summary>numero del modulo
    ''' </summary>
    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property

    ''' <summary>numero del modulo
    ''' </summary>
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    ''' <summary>numero del modulo
    ''' </summary>
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property

    ''' <summary>numero del modulo
    ''' </summary>
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' Reads the ScriviActlog setting for BS15HHRA, then sets defaults so new rows get a
    ''' description of a single space, empty address fields and the current company code.
    ''' </summary>
    Public Overrides Sub SetDefaultValue(ByRef ds As DataSet)
        Try
            strActLog = ocldBase.GetSettingBus("BS15HHRA", "OPZIONI", ".", "ScriviActlog", "0", " ", " ")
            ' Only a single-space result hands the decision to the application-wide flag, which
            ' turns logging on with "-1"; any other value read is kept as it is.
            If strActLog = " " Then
                If oApp.ScriviActlogD Then
                    strActLog = "-1"
                End If
            End If
            strActLogProg = "BS15HHRA"
            strActLogNomOggLog = "tabhhra"
            Me.strActLogDesLog = oApp.Tr(Me, 128058229647842887, "dati relativi ai centri di raccolta")
            ds.Tables("tabhhra").Columns("tb_deshhra").DefaultValue = " "
            ds.Tables("tabhhra").Columns("tb_indir").DefaultValue = ""
            ds.Tables("tabhhra").Columns("tb_cap").DefaultValue = ""
            ds.Tables("tabhhra").Columns("tb_local").DefaultValue = ""
            ds.Tables("tabhhra").Columns("tb_prov").DefaultValue = ""
            ds.Tables("tabhhra").Columns("codditt").DefaultValue = strDittaCorrente
        Catch ex As Exception
            SytaVan.CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overrides Function TestPreSalva() As Boolean
        Dim DrowArray() As DataRow
        Dim i As Int32 = 0
        Try
            'leggo le righe variate in dataset locale
            DrowArray = dsShared.Tables("tabhhra").Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedCurrent)
            For i = 0 To DrowArray.Length - 1
                ' The test compares text, so a code of 0 is refused while any other value passes
                ' this check.
                If DrowArray(i)("tb_codhhra").ToString = "0" Then
                    'se sono qui c'è un centro di raccolta con il valore non corretto 'N.B. poteva esserci il trigger nella tabella trigger ("check if c1= 0 then error"
                    ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222087187574, "Inserire un codice centro di raccolta compreso tra 1 e 9999")))
                    ' Stops at the first bad row after raising one message, so later rows are not
                    ' checked in the same pass.
                    Return False
                End If
            Next i
            Return True
        Catch ex As Exception
            SytaVan.CLN__STD.GestErr(ex, Me, "")
            Return False
        End Try
    End Function

    Public Overloads Overrides Sub BeforeColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim strerror As String = ""
        Try
            ' When the generic cell check fails, the exception is caught below, so the
            ' column-specific handler does not run.
            If Not SytaVan.CLN__STD.CheckCellaShort(e, strerror) Then
                Throw New SytaVan.NTSException(strerror)
            End If
            ' For example, a change to column "TB_CODHHRA" resolves to
            ' "BeforeColUpdate_tb_codhhra" below, while a column with no public method of that
            ' name gets no extra handling.
            Dim metodocol As String = "BeforeColUpdate_" & e.Column.ColumnName.ToLower
            Dim MI As MethodInfo = Me.GetType.GetMethod(metodocol)
            If Not (MI Is Nothing) Then
                MI.Invoke(Me, New Object() {sender, e})
            End If

        Catch ex As Exception
            SytaVan.CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overrides Sub AfterColUpdate(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Try
            Dim metodocol As String = "AfterColUpdate_" & e.Column.ColumnName.ToLower
            Dim MI As MethodInfo = Me.GetType.GetMethod(metodocol)
            If Not (MI Is Nothing) Then
                MI.Invoke(Me, New Object() {sender, e})
            End If

        Catch ex As Exception
            SytaVan.CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub BeforeColUpdate_tb_codhhra(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs)
        Dim DrowArray() As DataRow
        Dim TestoErrore As String = ""
        Try
            ' The filter is built by joining the proposed value directly into the expression, and
            ' it matches against all current rows in the table.
            DrowArray = dsShared.Tables("tabhhra").Select("tb_codhhra" & " = " & e.ProposedValue.ToString, Nothing, DataViewRowState.CurrentRows)
            If DrowArray.Length > 0 Then ' ho già una riga con quel codice
                ' Puts the row's existing value back as the proposed one, so the edit has no
                ' effect and no exception is raised; the user is only told through the remote
                ' event.
                e.ProposedValue = e.Row.Item(e.Column.ColumnName)
                ThrowRemoteEvent(New NTSEventArgs("", oApp.Tr(Me, 127791222086719150, "Il codice centro di raccolta inserito è già stato utilizzato. Inserire un codice non utilizzato")))
                Return
            End If

        Catch ex As Exception
            SytaVan.CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

End Class
