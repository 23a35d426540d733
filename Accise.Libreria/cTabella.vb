' Maps one database table onto a DataTable through four stored procedures named from NomeTabella,
' and handles optimistic-concurrency conflicts when saving. A derived class fills CampiTabella and
' then calls ImpostaChiavePrimaria. That must come before ImpostaParametriSelect, which reads the
' key list, and before the other ImpostaParametri methods. PreparaAdapter comes last: it moves the
' parameter lists into the commands and builds the shared adapter mDA. Leggi fills a table through
' mDA after the ValoriParametriSelect hook sets the select arguments. Salva pushes changes back
' and, on a concurrency error, hands the failing row to ErroreAggiornamento, which asks the user
' and re-reads the server row by reusing cmdSel with the key values.
Imports System.Data.SqlClient
Imports System.Text

Public MustInherit Class cTabella
    Implements iTabella


    ''' <summary>
    ''' Each command is paired with the parameter list that builds it. The Imposta methods fill the
    ''' lists and PreparaAdapter copies them into the commands, so the lists must be complete before
    ''' that call.
    ''' </summary>
    Protected cmdDel As New SqlCommand
    Protected parDel As New List(Of SqlParameter)
    Protected cmdIns As New SqlCommand
    Protected parIns As New List(Of SqlParameter)
    Protected cmdSel As New SqlCommand
    Protected parSel As New List(Of SqlParameter)
    Protected cmdUpd As New SqlCommand
    Protected parUpd As New List(Of SqlParameter)
    ''' <summary>
    ''' Created only in PreparaAdapter. Every read, save and conflict check goes through it, so none
    ''' of them can work until PreparaAdapter has run.
    ''' </summary>
    Protected mDA As SqlDataAdapter

    Private mNomeTabella As String
    Public Property NomeTabella() As String
        Get
            Return mNomeTabella
        End Get
        Set(value As String)
            mNomeTabella = value
        End Set
    End Property
    ''' <summary>
    ''' Filled by ImpostaChiavePrimaria from the flagged entries of CampiTabella. EsisteRecord,
    ''' ErroreAggiornamento and the conflict messages read and set key values by the names in this
    ''' list.
    ''' </summary>
    Private mChiavePrimaria As New List(Of CampoTabella)
    Public Property ChiavePrimaria() As List(Of CampoTabella)
        Get
            Return mChiavePrimaria
        End Get
        Set(value As List(Of CampoTabella))
            mChiavePrimaria = value
        End Set
    End Property
    Private mCampiTabella As New List(Of CampoTabella)
    Public Property CampiTabella() As List(Of CampoTabella)
        Get
            Return mCampiTabella
        End Get
        Set(value As List(Of CampoTabella))
            mCampiTabella = value
        End Set
    End Property


    ''' <summary>
    ''' Looks the row's key up on the server by writing the key values into cmdSel and filling a
    ''' scratch table. It returns True when the lookup finds no row, and False when the record is
    ''' still there.
    ''' </summary>
    Protected Overridable Function EsisteRecord(rw As DataRow) As Boolean
        Dim dt As New DataTable(mNomeTabella)

        ' A deleted row has no current version, so its key must be read from the Original version
        ' or the item access would fail.
        If rw.RowState = DataRowState.Deleted Then
            For Each c As CampoTabella In mChiavePrimaria
                cmdSel.Parameters.Item("@" & c.Nome).Value = CStr(rw.Item(c.Nome, DataRowVersion.Original))
            Next
        Else
            For Each c As CampoTabella In mChiavePrimaria
                cmdSel.Parameters.Item("@" & c.Nome).Value = CStr(rw.Item(c.Nome))
            Next
        End If

        ' The scratch table is used only to count rows; mDA fills it with cmdSel, whose key
        ' parameters now hold this row's key.
        mDA.Fill(dt)

        If dt.Rows.Count = 0 Then Return True Else Return False
    End Function
    ''' <summary>
    ''' The interface members are implemented privately and forward to the overridable protected
    ''' methods, so derived classes change behaviour by overriding those.
    ''' </summary>
    Private Function iTabella_EsisteRecord(rw As DataRow) As Boolean Implements iTabella.EsisteRecord
        Return EsisteRecord(rw)
    End Function

    Public Overridable Function Leggi() As DataTable Implements iTabella.Leggi
        Return Leggi(True)
    End Function

    ''' <summary>
    ''' What gets read depends entirely on ValoriParametriSelect(AncheZero), which is empty here; a
    ''' derived class overrides it to give the select parameters their values. On any error the
    ''' message is shown and the empty or partly filled table is still returned, so a failure looks
    ''' like an empty result to the caller.
    ''' </summary>
    Public Overridable Function Leggi(AncheZero As Boolean) As DataTable Implements iTabella.Leggi
        Dim dt As New DataTable(NomeTabella)
        Try
            ValoriParametriSelect(AncheZero)
            mDA.Fill(dt)
        Catch ex As SqlException
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
        End Try
        Return dt
    End Function

    ''' <summary>
    ''' Names each procedure with the prefix "sp", the table name and the operation. For example,
    ''' NomeTabella "Clienti" gives spClientiSel, spClientiIns, spClientiUpd and spClientiDel.
    ''' </summary>
    Protected Overridable Sub PreparaAdapter(vCN As SqlConnection)
        cmdSel.Connection = vCN
        cmdSel.CommandType = CommandType.StoredProcedure
        cmdSel.CommandText = "sp" & NomeTabella & "Sel"
        For Each p As Data.SqlClient.SqlParameter In parSel
            cmdSel.Parameters.Add(p)
        Next
        cmdIns.Connection = vCN
        cmdIns.CommandType = CommandType.StoredProcedure
        cmdIns.CommandText = "sp" & NomeTabella & "Ins"
        For Each p As Data.SqlClient.SqlParameter In parIns
            cmdIns.Parameters.Add(p)
        Next
        ' OutputParameters makes the adapter copy the InputOutput key and ts values returned by
        ' the insert procedure back into the row, so after saving the row holds what the server
        ' produced.
        cmdIns.UpdatedRowSource = UpdateRowSource.OutputParameters
        cmdUpd.Connection = vCN
        cmdUpd.CommandType = CommandType.StoredProcedure
        cmdUpd.CommandText = "sp" & NomeTabella & "Upd"
        For Each p As Data.SqlClient.SqlParameter In parUpd
            cmdUpd.Parameters.Add(p)
        Next
        ' After an update, the new ts returned through its InputOutput parameter is written back
        ' to the row, so the next update of that row sends the matching version.
        cmdUpd.UpdatedRowSource = UpdateRowSource.OutputParameters
        cmdDel.Connection = vCN
        cmdDel.CommandType = CommandType.StoredProcedure
        cmdDel.CommandText = "sp" & NomeTabella & "Del"
        For Each p As Data.SqlClient.SqlParameter In parDel
            cmdDel.Parameters.Add(p)
        Next

        mDA = New SqlDataAdapter
        mDA.SelectCommand = cmdSel
        mDA.InsertCommand = cmdIns
        mDA.DeleteCommand = cmdDel
        mDA.UpdateCommand = cmdUpd
        ' AddWithKey makes Fill add primary-key information to the table schema. Merge in
        ' ErroreAggiornamento relies on that key to match re-read rows with existing ones.
        mDA.MissingSchemaAction = MissingSchemaAction.AddWithKey
    End Sub
    Private Sub iTabella_PreparaAdapter(vCN As SqlConnection) Implements iTabella.PreparaAdapter
        PreparaAdapter(vCN)
    End Sub

    ''' <summary>
    ''' Returns OK when the adapter stores all changes, and No after a database or other error has
    ''' been shown. On a concurrency conflict it returns whatever ErroreAggiornamento returns. The
    ''' adapter stops at the first conflicting row, so rows after it are not sent in this call.
    ''' </summary>
    Public Overridable Function Salva(vDT As DataTable) As DialogResult Implements iTabella.Salva
        Dim Risultato As DialogResult

        Risultato = DialogResult.OK

        Try
            mDA.Update(vDT)
        Catch ex As SqlException
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
            Risultato = DialogResult.No
        Catch ex As DBConcurrencyException
            Risultato = ErroreAggiornamento(vDT, ex.Row)
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Application.Info.ProductName)
            Risultato = DialogResult.No
        End Try

        Return Risultato
    End Function
    ''' <summary>
    ''' Text for a local delete whose server record still exists. The three choices it describes
    ''' match the YesNoCancel box shown in ErroreAggiornamento.
    ''' </summary>
    Protected Overridable Function PreparaMessaggioConflittoElimina() As String
        Dim strMessaggio As New System.Text.StringBuilder(2000)

        strMessaggio.Append("Un altro utente ha modificato il record e salvato le proprie modifiche.")
        strMessaggio.Append(vbNewLine) : strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Scegliere SI per eliminare comunque il record.")
        strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Scegliere NO per non eliminare il record e recuperare i valori aggiornati.")
        strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Scegliere Annulla per non eliminare il record.")
        Return (strMessaggio.ToString)
    End Function

    ''' <summary>
    ''' Text for a local edit whose server record is gone. It lists each key field as " Nome: value"
    ''' and offers only SI and NO, matching the YesNo box.
    ''' </summary>
    Protected Overridable Function PreparaMessaggioConflittoModificaEliminato(vRW As DataRow) As String
        Dim strMessaggio As New System.Text.StringBuilder(2000)

        strMessaggio.Append("Non è possibile salvare le modifiche.")
        For Each c As CampoTabella In mChiavePrimaria
            strMessaggio.Append(" " & c.Nome & ": " & CStr(vRW(c.Nome)))
        Next
        strMessaggio.Append(vbNewLine) : strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Un altro utente ha eliminato il record.")
        strMessaggio.Append(vbNewLine) : strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Scegliere SI per salvare comunque le proprie modifiche ricreando il record.")
        strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Scegliere NO per abbandonare le proprie modifiche ed eliminare definitivamente il record.")
        Return (strMessaggio.ToString)
    End Function

    ''' <summary>
    ''' Text for a local edit that conflicts with a record that is still on the server. Key fields
    ''' are listed the same way, and the three choices match the YesNoCancel box.
    ''' </summary>
    Protected Overridable Function PreparaMessaggioConflittoModifica(vRW As DataRow) As String
        Dim strMessaggio As New System.Text.StringBuilder(2000)

        strMessaggio.Append("Non è possibile salvare le modifiche.")
        For Each c As CampoTabella In mChiavePrimaria
            strMessaggio.Append(" " & c.Nome & ": " & CStr(vRW(c.Nome)))
        Next
        strMessaggio.Append(vbNewLine) : strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Un altro utente ha modificato il record e salvato le proprie modifiche.")
        strMessaggio.Append(vbNewLine) : strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Scegliere SI per salvare comunque le proprie modifiche sovrascrivendo quelle dell'altro utente.")
        strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Scegliere NO per abbandonare le proprie modifiche e recuperare i valori aggiornati.")
        strMessaggio.Append(vbNewLine)
        strMessaggio.Append("Scegliere Annulla per abbandonare le proprie modifiche.")
        Return (strMessaggio.ToString)
    End Function

    ''' <summary>
    ''' Decides the conflict from two facts: whether the row is a local delete, and whether
    ''' EsisteRecord found the server record missing (True). A row deleted locally and missing on
    ''' the server needs no question: it is dropped and None is returned. The other three cases show
    ''' a message and act on the answer. The adapter is not called again here, so a Yes only
    ''' prepares the row for a later Salva.
    ''' </summary>
    Protected Overridable Function ErroreAggiornamento(ByRef vDT As DataTable, ByRef vRW As DataRow) As DialogResult
        Dim strMessaggio As String
        Dim Risultato As DialogResult
        Dim EsisteRecord As Boolean

        Risultato = DialogResult.OK

        EsisteRecord = Me.EsisteRecord(vRW)

        If vRW.RowState = DataRowState.Deleted Then
            If EsisteRecord = True Then
                vDT.Rows.Remove(vRW)
                Risultato = DialogResult.None
            Else
                strMessaggio = PreparaMessaggioConflittoElimina()
                Risultato = MessageBox.Show(strMessaggio, My.Application.Info.ProductName, MessageBoxButtons.YesNoCancel)
            End If
        Else
            If EsisteRecord Then
                strMessaggio = PreparaMessaggioConflittoModificaEliminato(vRW)
                Risultato = MessageBox.Show(strMessaggio, My.Application.Info.ProductName, MessageBoxButtons.YesNo)
            Else
                strMessaggio = PreparaMessaggioConflittoModifica(vRW)
                Risultato = MessageBox.Show(strMessaggio, My.Application.Info.ProductName, MessageBoxButtons.YesNoCancel)
            End If
        End If

        Select Case Risultato
            Case DialogResult.Yes

                ' Sovrascrive
                Dim dt As New DataTable(mNomeTabella)
                ' The server record is missing, so the row must be inserted again. SetAdded is
                ' allowed only on Unchanged rows, so the steps run in this order: the edits are
                ' saved into a detached row, RejectChanges returns the row to Unchanged, SetAdded
                ' marks it for insert, and the edits are copied back. ts is skipped so it keeps
                ' its original value.
                If EsisteRecord Then
                    Dim newRW As DataRow = vDT.NewRow
                    For Each col As DataColumn In vDT.Columns
                        If col.ColumnName <> "ts" Then
                            newRW(col) = vRW(col)
                        End If
                    Next
                    vRW.RejectChanges()
                    vRW.SetAdded()
                    For Each col As DataColumn In vDT.Columns
                        If col.ColumnName <> "ts" Then
                            vRW(col) = newRW(col)
                        End If
                    Next
                Else
                    ' The record still exists, so its current server values are re-read by key.
                    ' This overwrites the cmdSel parameters, which is why
                    ' ValoriParametriSelect(True) afterwards puts back the normal select values.
                    If vRW.RowState = DataRowState.Deleted Then
                        For Each c As CampoTabella In mChiavePrimaria
                            cmdSel.Parameters.Item("@" & c.Nome).Value = CStr(vRW.Item(c.Nome, DataRowVersion.Original))
                        Next
                    Else
                        For Each c As CampoTabella In mChiavePrimaria
                            cmdSel.Parameters.Item("@" & c.Nome).Value = CStr(vRW.Item(c.Nome))
                        Next
                    End If
                    mDA.Fill(dt)
                    ValoriParametriSelect(True)
                    ' With preserveChanges True, the server values, including the new ts, become
                    ' the row's Original version while the local edit or deletion stays current.
                    ' The next save then overwrites the other user's change instead of conflicting
                    ' again.
                    vDT.Merge(dt, True)

                End If

            Case DialogResult.No

                ' Rinfresca
                If EsisteRecord Then
                    ' The server record is gone; Ignore is returned and the row is left untouched.
                    Risultato = DialogResult.Ignore
                Else
                    Dim dt As New DataTable(mNomeTabella)
                    If vRW.RowState = DataRowState.Deleted Then
                        For Each c As CampoTabella In mChiavePrimaria
                            cmdSel.Parameters.Item("@" & c.Nome).Value = CStr(vRW.Item(c.Nome, DataRowVersion.Original))
                        Next
                    Else
                        For Each c As CampoTabella In mChiavePrimaria
                            cmdSel.Parameters.Item("@" & c.Nome).Value = CStr(vRW.Item(c.Nome))
                        Next
                    End If

                    mDA.Fill(dt)
                    ValoriParametriSelect(True)
                    ' Merge without preserveChanges lets the server values replace the current
                    ' values too, so the local edit or deletion is lost.
                    vDT.Merge(dt)
                End If
            Case DialogResult.Cancel
                ' RejectChanges is applied to the whole table, so every pending change in it is
                ' discarded, not only the conflicting row.
                vDT.RejectChanges()
        End Select

        Return Risultato
    End Function
    ''' <summary>
    ''' Hook for derived classes to set the select parameters; it does nothing here, and Leggi only
    ''' calls the AncheZero overload.
    ''' </summary>
    Protected Overridable Sub ValoriParametriSelect()

    End Sub
    Private Sub iTabella_ValoriParametriSelect() Implements iTabella.ValoriParametriSelect
        ValoriParametriSelect()
    End Sub

    ''' <summary>
    ''' Called by Leggi and after each conflict re-read in ErroreAggiornamento, to put back the
    ''' select arguments for a normal read; empty here.
    ''' </summary>
    Protected Overridable Sub ValoriParametriSelect(AncheZero As Boolean)

    End Sub
    Private Sub iTabella_ValoriParametriSelect(AncheZero As Boolean) Implements iTabella.ValoriParametriSelect
        ValoriParametriSelect(AncheZero)
    End Sub

    ''' <summary>
    ''' Appends in CampiTabella order without clearing the list first, so a second call duplicates
    ''' the key fields.
    ''' </summary>
    Protected Overridable Sub ImpostaChiavePrimaria()
        For Each c As CampoTabella In mCampiTabella
            If c.ChiavePrimaria Then
                ChiavePrimaria.Add(c)
            End If
        Next
    End Sub

    Private Sub iTabella_ImpostaChiavePrimaria() Implements iTabella.ImpostaChiavePrimaria
        ImpostaChiavePrimaria()
    End Sub

    ''' <summary>
    ''' The select procedure receives one input per key field, named "@" plus the field name;
    ''' EsisteRecord and ErroreAggiornamento find the parameters by that name. SourceColumn ties
    ''' each parameter to its DataTable column.
    ''' </summary>
    Protected Overridable Sub ImpostaParametriSelect()
        Dim par As SqlParameter
        par = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        par.Direction = Data.ParameterDirection.ReturnValue
        parSel.Add(par)
        For Each c As CampoTabella In mChiavePrimaria
            par = New SqlParameter("@" & c.Nome, c.Tipo)
            With par
                .Size = c.Dimensione
                .Scale = c.Decimali
                .Precision = c.Precisione
                .SourceColumn = c.Nome
                .Direction = ParameterDirection.Input
            End With
            parSel.Add(par)
        Next
    End Sub

    Private Sub iTabella_ImpostaParametriSelect() Implements iTabella.ImpostaParametriSelect
        ImpostaParametriSelect()
    End Sub

    ''' <summary>
    ''' Every field is passed. ts and the key fields are InputOutput, so values the procedure
    ''' produces for them come back into the row through the OutputParameters setting on cmdIns.
    ''' </summary>
    Protected Overridable Sub ImpostaParametriInsert()
        Dim par As SqlParameter
        par = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        par.Direction = Data.ParameterDirection.ReturnValue
        parIns.Add(par)
        For Each c As CampoTabella In mCampiTabella
            par = New SqlParameter("@" & c.Nome, c.Tipo)
            With par
                .Size = c.Dimensione
                .Scale = c.Decimali
                .Precision = c.Precisione
                .SourceColumn = c.Nome
                If c.Nome = "ts" Or c.ChiavePrimaria Then
                    .Direction = ParameterDirection.InputOutput
                Else
                    .Direction = ParameterDirection.Input
                End If
            End With
            parIns.Add(par)
        Next
    End Sub

    Private Sub iTabella_ImpostaParametriInsert() Implements iTabella.ImpostaParametriInsert
        ImpostaParametriInsert()
    End Sub

    ''' <summary>
    ''' The delete procedure gets only the key fields and ts, enough to identify the record and
    ''' compare its version.
    ''' </summary>
    Protected Overridable Sub ImpostaParametriDelete()
        Dim par As SqlParameter
        par = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        par.Direction = Data.ParameterDirection.ReturnValue
        parDel.Add(par)
        For Each c As CampoTabella In mCampiTabella
            If c.Nome = "ts" Or c.ChiavePrimaria Then
                par = New SqlParameter("@" & c.Nome, c.Tipo)
                With par
                    .Size = c.Dimensione
                    .Scale = c.Decimali
                    .Precision = c.Precisione
                    .SourceColumn = c.Nome
                    .Direction = ParameterDirection.Input
                End With
                parDel.Add(par)
            End If
        Next
    End Sub

    Private Sub iTabella_ImpostaParametriDelete() Implements iTabella.ImpostaParametriDelete
        ImpostaParametriDelete()
    End Sub

    ''' <summary>
    ''' ts is sent from the row's Original version, the value read from the server, so the procedure
    ''' can tell whether the record changed since. Because ts is InputOutput, its new value returns
    ''' to the row. All other fields, the key included, send their current values.
    ''' </summary>
    Protected Overridable Sub ImpostaParametriUpdate()
        Dim par As SqlParameter
        par = New SqlParameter("@RETURN_VALUE", SqlDbType.Int)
        par.Direction = Data.ParameterDirection.ReturnValue
        parUpd.Add(par)
        For Each c As CampoTabella In mCampiTabella
            par = New SqlParameter("@" & c.Nome, c.Tipo)
            With par
                .Size = c.Dimensione
                .Scale = c.Decimali
                .Precision = c.Precisione
                .SourceColumn = c.Nome
                If c.Nome = "ts" Then
                    .Direction = ParameterDirection.InputOutput
                    .SourceVersion = DataRowVersion.Original
                Else
                    .Direction = ParameterDirection.Input
                End If
            End With
            parUpd.Add(par)
        Next
    End Sub

    Private Sub iTabella_ImpostaParametriUpdate() Implements iTabella.ImpostaParametriUpdate
        ImpostaParametriUpdate()
    End Sub
End Class

''' <summary>
''' Describes one column. Type, size, precision and scale become the SqlParameter settings in
''' cTabella, and the ChiavePrimaria flag decides key membership and parameter direction.
''' </summary>
Public Class CampoTabella

    Private mNome As String
    Private mTipo As SqlDbType
    Private mChiavePrimaria As Boolean
    Private mDimensione As Integer
    Private mPrecisione As Byte
    Private mDecimali As Byte
    Private mValoreDefault As String
    Private mEsisteDefault As Boolean

    Public Property Nome() As String
        Get
            Return mNome
        End Get
        Set(value As String)
            mNome = value
        End Set
    End Property

    Public Property Tipo() As SqlDbType
        Get
            Return mTipo
        End Get
        Set(value As SqlDbType)
            mTipo = value
        End Set
    End Property

    Public Property ChiavePrimaria() As Boolean
        Get
            Return mChiavePrimaria
        End Get
        Set(value As Boolean)
            mChiavePrimaria = value
        End Set
    End Property

    Public Property Dimensione() As Integer
        Get
            Return mDimensione
        End Get
        Set(value As Integer)
            mDimensione = value
        End Set
    End Property

    Public Property Precisione() As Byte
        Get
            Return mPrecisione
        End Get
        Set(value As Byte)
            mPrecisione = value
        End Set
    End Property

    Public Property Decimali() As Byte
        Get
            Return mDecimali
        End Get
        Set(value As Byte)
            mDecimali = value
        End Set
    End Property

    Public Property EsisteDefault() As Boolean
        Get
            Return mEsisteDefault
        End Get
        Set(value As Boolean)
            mEsisteDefault = value
        End Set
    End Property

    Public Property ValoreDefault() As String
        Get
            ' Strips every parenthesis and single quote, so a stored "('ABC')" reads as ABC and
            ' "((0))" as 0. A null value reads as an empty string.
            Dim strValore As String = If(mValoreDefault, "").Replace("(", "")
            strValore = strValore.Replace(")", "")
            strValore = strValore.Replace("'", "")
            Return strValore
        End Get
        Set(value As String)
            mValoreDefault = value
        End Set
    End Property

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The shorter constructors chain down to the full one, defaulting to not a key, size,
    ''' precision and scale 0, no default and an empty default value.
    ''' </summary>
    Public Sub New(vNome As String, vTipo As SqlDbType)
        Me.New(vNome, vTipo, False)
    End Sub

    Public Sub New(vNome As String, vTipo As SqlDbType, vChiavePrimaria As Boolean)
        Me.New(vNome, vTipo, vChiavePrimaria, 0, 0, 0)
    End Sub

    Public Sub New(vNome As String, vTipo As SqlDbType, vChiavePrimaria As Boolean, vDimensione As Integer, vPrecisione As Byte, vDecimali As Byte)
        Me.New(vNome, vTipo, vChiavePrimaria, vDimensione, vPrecisione, vDecimali, False, "")
    End Sub

    Public Sub New(vNome As String, vTipo As SqlDbType, vChiavePrimaria As Boolean, vDimensione As Integer, vPrecisione As Byte, vDecimali As Byte, vEsisteDefault As Boolean, vValoreDefault As String)
        mNome = vNome
        mTipo = vTipo
        mChiavePrimaria = vChiavePrimaria
        ' A size of -1 is stored as 30000, which then becomes the Size of every parameter built
        ' from this field.
        If vDimensione = -1 Then
            mDimensione = 30000
        Else
            mDimensione = vDimensione
        End If
        mPrecisione = vPrecisione
        mDecimali = vDecimali
        mEsisteDefault = vEsisteDefault
        mValoreDefault = vValoreDefault
    End Sub
End Class
