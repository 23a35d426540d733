' Binds one SqlCommand to a named stored procedure on a supplied connection. Construction
' immediately asks the server for the parameter list, which callers then fill through Parametri
' before running the command with Esegui, LeggeRecord or LeggeTabella. Each execution method opens
' the connection on demand. Esegui closes it unless the caller is keeping it open for a
' transaction, while the read methods always close it. Errors are shown in a message box instead
' of being thrown, and only Esegui reports failure through its result.
Imports System.Data.SqlClient
Imports System.Windows.Forms
Public Class cStored

#Region "Proprietà"

#Region "Variabili"
    ' ===========================================================================
    ' VARIABILI
    ' ===========================================================================
    Dim cmd As SqlCommand
    ''' <summary>
    ''' Supplied by the caller and shared with it; this class opens and closes it but never disposes
    ''' it.
    ''' </summary>
    Dim mCN As SqlConnection
    Dim mNomeStored As String
#End Region 'Variabili

#Region "Proprietà"
    ' ===========================================================================
    ' PROPRIETA'
    ' ===========================================================================
    Public ReadOnly Property NomeStored() As String
        ' Restituisce il nome della stored
        Get
            Return mNomeStored
        End Get
    End Property

    ''' <summary>
    ''' Filled by DeriveParameters, which also adds the procedure's return-value parameter. Callers
    ''' set values on these entries before executing.
    ''' </summary>
    Public ReadOnly Property Parametri() As SqlParameterCollection
        ' Restituisce la collezione parametri per accedere allla stared
        Get
            Return cmd.Parameters
        End Get
    End Property

    ''' <summary>
    ''' If the connection has an active transaction, the command must be enlisted here before it
    ''' runs. Pair this with Esegui(True) so the connection stays open between commands.
    ''' </summary>
    Public Property Transazione() As SqlTransaction
        Get
            Return cmd.Transaction
        End Get
        Set(ByVal value As SqlTransaction)
            cmd.Transaction = value
        End Set
    End Property
#End Region 'Proprietà


#End Region 'Proprietà

#Region "Sub New/Dispose"
    ''' <summary>
    ''' Takes the connection exposed by vDB and prepares the procedure on it.
    ''' </summary>
    Public Sub New(ByVal vNomeStored As String, ByVal vDB As cDB)
        MyClass.New(vNomeStored, vDB.Connessione)
    End Sub

    ''' <summary>
    ''' Preparation runs here, so constructing the object makes a server round-trip and needs a
    ''' reachable database.
    ''' </summary>
    Public Sub New(ByVal vNomeStored As String, ByVal vCN As SqlConnection)
        mNomeStored = vNomeStored
        mCN = vCN
        Me.PreparaStored()
    End Sub

#End Region 'Sub New

#Region "Sub e Functions"
#Region "Preparazione"
    ''' <summary>
    ''' DeriveParameters asks the server for the parameter list, so the connection must be open
    ''' here. It is closed again in Finally only if it was closed on entry.
    ''' </summary>
    Private Sub PreparaStored()
        ' Questa procedura prepara la stored da eseguire
        Dim bChiudi As Boolean = (mCN.State = ConnectionState.Closed)
        ' If derivation fails, the error is only displayed, and the command keeps whatever
        ' parameters it had, possibly none.
        Try
            cmd = New SqlCommand
            cmd.Connection = mCN
            cmd.CommandType = CommandType.StoredProcedure
            cmd.CommandText = mNomeStored
            ' Timeout in seconds (four minutes), applied to every later execution of this command.
            cmd.CommandTimeout = 240
            If bChiudi Then mCN.Open()
            SqlCommandBuilder.DeriveParameters(cmd)
        Catch ex As SqlException
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Finally
            If bChiudi Then mCN.Close()
        End Try
    End Sub
#End Region 'Preparazione

    ' *************************************************************************************
    '
    ' Funzioni
    ' 
    ' *************************************************************************************
#Region "Funzioni"
    ''' <summary>
    ''' Equivalent to Esegui(False), so the connection is closed after the call.
    ''' </summary>
    Public Function Esegui() As Boolean
        Return Me.Esegui(False)
    End Function

    ''' <summary>
    ''' Returns False after any exception and shows the procedure name, the message and any inner
    ''' message.
    ''' </summary>
    Public Function Esegui(ByVal bTransazione As Boolean) As Boolean

        Dim bOK As Boolean = True
        Dim sMessage As String = ""

        Try

            If mCN.State = ConnectionState.Closed Then mCN.Open()
            cmd.ExecuteNonQuery()

        Catch ex As SqlException
            sMessage = "Errore durante l'esecuzione della stored procedure: " & Me.NomeStored
            sMessage += vbCrLf
            sMessage += ex.Message
            If Not (ex.InnerException Is Nothing) Then
                sMessage += vbCrLf
                sMessage += ex.InnerException.Message
            End If
            MessageBox.Show(sMessage, My.Application.Info.ProductName)
            bOK = False
        Catch ex As Exception
            sMessage = "Errore durante l'esecuzione della stored procedure: " & Me.NomeStored
            sMessage += vbCrLf
            sMessage += ex.Message
            If Not (ex.InnerException Is Nothing) Then
                sMessage += vbCrLf
                sMessage += ex.InnerException.Message
            End If
            MessageBox.Show(sMessage, My.Application.Info.ProductName)
            bOK = False
        Finally
            ' With bTransazione False the connection is closed even if it was already open before
            ' the call. True leaves it open so that a transaction spanning several commands
            ' survives.
            If bTransazione = False Then mCN.Close()
        End Try

        Return bOK

    End Function

    ''' <summary>
    ''' Returns only the first row. With no rows, including after a failed fill, rw becomes a new
    ''' detached row built from the table's columns, which may be none, and the result is False. The
    ''' connection is always closed afterwards.
    ''' </summary>
    Public Function LeggeRecord(ByRef rw As DataRow) As Boolean
        ' Esegue la Stored dichiarata per leggere un record e lo restituisce
        Dim dt As New DataTable(Me.NomeStored)
        Try
            If mCN.State = ConnectionState.Closed Then mCN.Open()
            With New SqlDataAdapter(cmd)
                .Fill(dt)
            End With
        Catch ex As SqlException
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Finally
            mCN.Close()
        End Try
        If dt.Rows.Count > 0 Then
            rw = dt.Rows(0)
            Return True
        Else
            rw = dt.NewRow
            Return False
        End If
    End Function

    ''' <summary>
    ''' Gives no found/not-found flag. A found row has RowState Unchanged, while the empty fallback
    ''' row is Detached.
    ''' </summary>
    Public Function LeggeRecord() As DataRow
        Dim rw As DataRow = Nothing
        LeggeRecord(rw)
        Return rw
    End Function

    ''' <summary>
    ''' Returns every row, in a table named after the procedure. After an error the table comes back
    ''' empty or partly filled, and the connection is always closed.
    ''' </summary>
    Public Function LeggeTabella() As DataTable
        Dim dt As New DataTable(Me.NomeStored)
        Try
            If mCN.State = ConnectionState.Closed Then mCN.Open()
            With New SqlDataAdapter(cmd)
                .Fill(dt)
            End With
        Catch ex As SqlException
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Finally
            mCN.Close()
        End Try
        Return dt
    End Function

#End Region 'Funzioni

#End Region 'Sub e Functions

End Class
