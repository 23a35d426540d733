' Stand-in for DevExpress.XtraGrid.Views.Grid.GridView: shows its Columns in the GridControl's
' DataGridView bound to the control's DataSource; edits, adds and deletes the bound rows, keeps the
' focused row (a row handle is the row's index in the bound list) and raises FocusedRowChanged,
' BeforeRowUpdate (when the grid leaves a row; Allow = False brings it back), CellValueChanged and
' InitNewRow. With a new item row, Down on the last row adds a row; a new row left without an edit
' is dropped.
Imports System.ComponentModel
Imports DevExpress.Data
Imports DevExpress.XtraGrid.Columns
Imports DevExpress.XtraGrid.Views.Base

Namespace DevExpress.XtraGrid.Views.Grid

    Public Class GridView
        Inherits BaseView

        Private mSource As BindingSource
        Private mGrid As DataGridView
        Private mBinding As Boolean
        Private mLastRow As Integer = -1
        Private mRowHeight As Integer
        Private mMovePending As Boolean
        ' The row added by AddNewRow until the grid leaves it, and whether the user edited it.
        Private mNewRow As Object
        Private mNewRowEdited As Boolean
        Private mAdding As Boolean

        Public Event FocusedRowChanged As FocusedRowChangedEventHandler
        Public Event BeforeRowUpdate As RowAllowEventHandler
        Public Event CellValueChanged As CellValueChangedEventHandler
        Public Event InitNewRow As InitNewRowEventHandler

        Public ReadOnly Property Columns As New GridColumnCollection
        Public ReadOnly Property OptionsView As New GridOptionsView
        Public ReadOnly Property OptionsNavigation As New GridOptionsNavigation
        Public ReadOnly Property OptionsSelection As New GridOptionsSelection
        Public ReadOnly Property OptionsCustomization As New GridOptionsCustomization
        Public ReadOnly Property OptionsFilter As New GridOptionsFilter
        Public Property ActiveFilterEnabled As Boolean = True
        Public Property CustomizationFormBounds As Rectangle
        Public Property Enabled As Boolean = True
        Public Property GroupFooterShowMode As GroupFooterShowMode
        Public Property GroupPanelText As String = ""
        Public Property MinRowHeight As Integer
        Public Property RowHeight As Integer

        Public Sub New()
            AddHandler Columns.Changed, AddressOf ColumnsChanged
            AddHandler OptionsView.Changed, Sub() ApplyOptions()
        End Sub

        Private Sub ColumnsChanged(ByVal sender As Object, ByVal e As EventArgs)
            For Each c As GridColumn In Columns
                c.View = Me
            Next
            If mGrid IsNot Nothing Then Bind()
        End Sub

        ' Rebuilds the grid's columns from Columns and binds it to the grid control's data source.
        Friend Overrides Sub Bind()
            If GridControl Is Nothing Then Exit Sub
            Dim g As DataGridView = GridControl.Grid
            If mGrid IsNot g Then
                mGrid = g
                AddHandler g.CurrentCellChanged, AddressOf GridCurrentCellChanged
                AddHandler g.KeyDown, AddressOf GridKeyDown
                AddHandler g.EditingControlShowing, AddressOf GridEditingControlShowing
                AddHandler g.CellValueChanged, AddressOf GridCellValueChanged
                AddHandler g.DataError, AddressOf GridDataError
            End If
            Dim bs As BindingSource = ListSource.ToBindingSource(GridControl.DataSource)
            If bs IsNot mSource Then
                If mSource IsNot Nothing Then RemoveHandler mSource.ListChanged, AddressOf SourceListChanged
                If mSource IsNot Nothing Then RemoveHandler mSource.CurrencyManager.MetaDataChanged, AddressOf SourceMetaDataChanged
                mSource = bs
                If mSource IsNot Nothing Then AddHandler mSource.ListChanged, AddressOf SourceListChanged
                If mSource IsNot Nothing Then AddHandler mSource.CurrencyManager.MetaDataChanged, AddressOf SourceMetaDataChanged
            End If
            mBinding = True
            Try
                g.DataSource = Nothing
                g.Columns.Clear()
                For Each c As GridColumn In Columns
                    Dim dc As DataGridViewColumn
                    If TypeOf c.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemCheckEdit OrElse FieldType(c.FieldName) Is GetType(Boolean) Then
                        dc = New DataGridViewCheckBoxColumn
                    ElseIf TypeOf c.ColumnEdit Is DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit Then
                        Dim lk As DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit = CType(c.ColumnEdit, DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit)
                        dc = New DataGridViewComboBoxColumn With {.CellTemplate = New LookUpCell, .DataSource = lk.DataSource, .DisplayMember = lk.DisplayMember, .ValueMember = lk.ValueMember}
                    Else
                        dc = New DataGridViewTextBoxColumn
                    End If
                    dc.Name = If(c.Name <> "", c.Name, c.FieldName)
                    dc.DataPropertyName = c.FieldName
                    dc.Tag = c
                    g.Columns.Add(dc)
                    c.Shown = dc
                    c.Apply()
                Next
                LayoutColumns()
                g.DataSource = mSource
                ApplyOptions()
            Finally
                mBinding = False
            End Try
            ' The first row of the data shown is the focused one.
            Dim prev As Integer = mLastRow
            mLastRow = FocusedRowHandle
            If mLastRow >= 0 AndAlso mLastRow <> prev Then RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, mLastRow))
        End Sub

        Private Function FieldType(ByVal field As String) As Type
            Dim dv As DataView = If(mSource Is Nothing, Nothing, TryCast(mSource.List, DataView))
            If dv Is Nothing OrElse field = "" OrElse Not dv.Table.Columns.Contains(field) Then Return Nothing
            Return dv.Table.Columns(field).DataType
        End Function

        ' Orders the shown columns by VisibleIndex.
        Friend Sub LayoutColumns()
            If mGrid Is Nothing Then Exit Sub
            Dim order As New List(Of GridColumn)
            For Each c As GridColumn In Columns
                If c.Shown IsNot Nothing AndAlso c.Visible Then order.Add(c)
            Next
            order.Sort(Function(a, b) a.VisibleIndex.CompareTo(b.VisibleIndex))
            For Each c As GridColumn In Columns
                If c.Shown IsNot Nothing AndAlso Not c.Visible Then order.Add(c)
            Next
            For i As Integer = 0 To order.Count - 1
                order(i).Shown.DisplayIndex = i
                order(i).Apply()
            Next
        End Sub

        Private Sub ApplyOptions()
            If mGrid Is Nothing Then Exit Sub
            ' Rows are added by AddNewRow (Down on the last row), not by the grid's own new row.
            mGrid.AllowUserToAddRows = False
            mGrid.AutoSizeColumnsMode = If(OptionsView.ColumnAutoWidth, DataGridViewAutoSizeColumnsMode.Fill, DataGridViewAutoSizeColumnsMode.None)
            ' A row lower than the grid's own height would not show its text here.
            If mRowHeight = 0 Then mRowHeight = mGrid.RowTemplate.Height
            mGrid.RowTemplate.Height = Math.Max(RowHeight, mRowHeight)
        End Sub

        ' ---- rows ----

        Public ReadOnly Property DataSource As Object
            Get
                Return mSource
            End Get
        End Property

        Public ReadOnly Property RowCount As Integer
            Get
                If mSource Is Nothing Then Return 0
                Return mSource.Count
            End Get
        End Property

        Public Property FocusedRowHandle As Integer
            Get
                If mSource Is Nothing OrElse mSource.Count = 0 Then Return -1
                ' The list's position is the focused row; the grid's current cell when it has none.
                If mSource.Position >= 0 AndAlso mSource.Position < mSource.Count Then Return mSource.Position
                If mGrid IsNot Nothing AndAlso mGrid.CurrentCell IsNot Nothing Then Return Math.Min(mGrid.CurrentCell.RowIndex, mSource.Count - 1)
                Return -1
            End Get
            Set(ByVal value As Integer)
                If mSource Is Nothing OrElse value < 0 OrElse value >= mSource.Count Then Exit Property
                mSource.Position = value
                If mGrid IsNot Nothing AndAlso value < mGrid.Rows.Count AndAlso (mGrid.CurrentCell Is Nothing OrElse mGrid.CurrentCell.RowIndex <> value) Then
                    Dim col As DataGridViewColumn = mGrid.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
                    If col IsNot Nothing Then mGrid.CurrentCell = mGrid(col.Index, value)
                End If
            End Set
        End Property

        Public Function GetRow(ByVal rowHandle As Integer) As Object
            If mSource Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= mSource.Count Then Return Nothing
            Return mSource(rowHandle)
        End Function

        Public Function GetDataRow(ByVal rowHandle As Integer) As DataRow
            Dim drv As DataRowView = TryCast(GetRow(rowHandle), DataRowView)
            If drv Is Nothing Then Return Nothing
            Return drv.Row
        End Function

        Public Function GetFocusedDataRow() As DataRow
            Return GetDataRow(FocusedRowHandle)
        End Function

        Public Function GetFocusedRow() As Object
            Return GetRow(FocusedRowHandle)
        End Function

        Public Function GetRowCellValue(ByVal rowHandle As Integer, ByVal column As GridColumn) As Object
            If column Is Nothing Then Return Nothing
            Return GetRowCellValue(rowHandle, column.FieldName)
        End Function

        Public Function GetRowCellValue(ByVal rowHandle As Integer, ByVal fieldName As String) As Object
            Return ListSource.GetValue(GetRow(rowHandle), fieldName)
        End Function

        Public Function GetFocusedRowCellValue(ByVal column As GridColumn) As Object
            Return GetRowCellValue(FocusedRowHandle, column)
        End Function

        Public Function GetFocusedRowCellValue(ByVal fieldName As String) As Object
            Return GetRowCellValue(FocusedRowHandle, fieldName)
        End Function

        Public Sub SetRowCellValue(ByVal rowHandle As Integer, ByVal column As GridColumn, ByVal value As Object)
            If column Is Nothing Then Exit Sub
            SetRowCellValue(rowHandle, column.FieldName, value)
        End Sub

        Public Sub SetRowCellValue(ByVal rowHandle As Integer, ByVal fieldName As String, ByVal value As Object)
            Dim row As Object = GetRow(rowHandle)
            If row Is Nothing Then Exit Sub
            ListSource.SetValue(row, fieldName, value)
            If mGrid IsNot Nothing AndAlso rowHandle < mGrid.Rows.Count Then mGrid.InvalidateRow(rowHandle)
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(rowHandle, Columns(fieldName), value))
        End Sub

        Public Sub SetFocusedRowCellValue(ByVal column As GridColumn, ByVal value As Object)
            SetRowCellValue(FocusedRowHandle, column, value)
        End Sub

        Public Sub SetFocusedRowCellValue(ByVal fieldName As String, ByVal value As Object)
            SetRowCellValue(FocusedRowHandle, fieldName, value)
        End Sub

        Private ReadOnly Property CanAddRows As Boolean
            Get
                Return OptionsView.NewItemRowPosition <> NewItemRowPosition.None AndAlso mSource IsNot Nothing AndAlso mSource.AllowNew
            End Get
        End Property

        ' Adds a row to the bound list and focuses it (InitNewRow is raised for it).
        Public Sub AddNewRow()
            If mSource Is Nothing OrElse Not mSource.AllowNew Then Exit Sub
            CloseEditor()
            ' The row left is checked (and saved) before the new row exists: the new row's values
            ' (InitNewRow) come after it.
            Dim prev As Integer = FocusedRowHandle
            If prev >= 0 AndAlso prev < RowCount AndAlso Not IsNewRow(prev) Then
                Dim a As New RowAllowEventArgs(prev, True)
                mBinding = True
                Try
                    RaiseEvent BeforeRowUpdate(Me, a)
                Finally
                    mBinding = False
                End Try
                If Not a.Allow Then Exit Sub
            End If
            mSource.EndEdit()
            mNewRowEdited = False
            mAdding = True
            Try
                mNewRow = mSource.AddNew()
            Finally
                mAdding = False
            End Try
            FocusedRowHandle = IndexOfRow(mNewRow)
            ' The move is done: no row event follows for it.
            mLastRow = FocusedRowHandle
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, mLastRow))
            If mGrid IsNot Nothing AndAlso mGrid.CanFocus Then mGrid.Focus()
            ' Raised once the new row is the focused one, as its handlers read and set the focused row.
            RaiseEvent InitNewRow(Me, New InitNewRowEventArgs(FocusedRowHandle))
        End Sub

        ' The index of the bound item that holds the same row as item (a DataRowView may be
        ' replaced by another one for the same row once its edit ends), -1 when none.
        Private Function IndexOfRow(ByVal item As Object) As Integer
            If mSource Is Nothing OrElse item Is Nothing Then Return -1
            Dim drv As DataRowView = TryCast(item, DataRowView)
            For i As Integer = 0 To mSource.Count - 1
                If mSource(i) Is item Then Return i
                Dim o As DataRowView = TryCast(mSource(i), DataRowView)
                If drv IsNot Nothing AndAlso o IsNot Nothing AndAlso o.Row Is drv.Row Then Return i
            Next
            Return -1
        End Function

        Private Function IsNewRow(ByVal rowHandle As Integer) As Boolean
            Return mNewRow IsNot Nothing AndAlso rowHandle >= 0 AndAlso rowHandle = IndexOfRow(mNewRow)
        End Function

        Public Sub DeleteRow(ByVal rowHandle As Integer)
            If mSource Is Nothing OrElse rowHandle < 0 OrElse rowHandle >= mSource.Count Then Exit Sub
            CloseEditor()
            Dim prev As Integer = mLastRow
            mBinding = True
            Try
                If IsNewRow(rowHandle) Then mNewRow = Nothing
                mSource.RemoveAt(rowHandle)
            Finally
                mBinding = False
            End Try
            ' The row that takes the deleted row's place is the focused one.
            mLastRow = FocusedRowHandle
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, mLastRow))
        End Sub

        ' Ends the edit of the current cell, keeping the typed value.
        Public Sub CloseEditor()
            If mGrid IsNot Nothing AndAlso mGrid.IsCurrentCellInEditMode Then mGrid.EndEdit()
        End Sub

        Public Function PostEditor() As Boolean
            CloseEditor()
            Return True
        End Function

        ' Writes the focused row's edits into the bound row.
        Public Function UpdateCurrentRow() As Boolean
            CloseEditor()
            If mSource IsNot Nothing Then mSource.EndEdit()
            Return True
        End Function

        ' Ends the cell edit and writes the focused row into the bound list; a row added by
        ' AddNewRow only once the user has typed in it.
        Friend Sub PostRow()
            CloseEditor()
            If mSource Is Nothing OrElse (mNewRow IsNot Nothing AndAlso Not mNewRowEdited) Then Exit Sub
            mNewRow = Nothing
            mSource.EndEdit()
        End Sub

        ' Writing a new row may leave the grid a row too many (it is told of the row twice): once the
        ' grid is done, it shows the list again.
        Private Sub Resync()
            If mGrid Is Nothing OrElse mSource Is Nothing OrElse mGrid.Rows.Count <= mSource.Count Then Exit Sub
            Dim r As Integer = FocusedRowHandle
            Dim c As Integer = If(mGrid.CurrentCell Is Nothing, -1, mGrid.CurrentCell.ColumnIndex)
            mBinding = True
            Try
                mSource.ResetBindings(False)
                BackTo(r, c)
            Finally
                mBinding = False
            End Try
        End Sub

        Public Sub CancelUpdateCurrentRow()
            If mGrid IsNot Nothing Then mGrid.CancelEdit()
            If mSource IsNot Nothing Then mSource.CancelEdit()
        End Sub

        Public Sub RefreshData()
            If mSource IsNot Nothing Then mSource.ResetBindings(False)
        End Sub

        Public Sub MoveFirst()
            If RowCount > 0 Then FocusedRowHandle = 0
        End Sub

        Public Sub MoveLast()
            If RowCount > 0 Then FocusedRowHandle = RowCount - 1
        End Sub

        Public Sub MoveNext()
            If FocusedRowHandle + 1 < RowCount Then FocusedRowHandle = FocusedRowHandle + 1
        End Sub

        Public Sub MovePrev()
            If FocusedRowHandle > 0 Then FocusedRowHandle = FocusedRowHandle - 1
        End Sub

        ' ---- focus and columns ----

        Public Property FocusedColumn As GridColumn
            Get
                If mGrid Is Nothing OrElse mGrid.CurrentCell Is Nothing Then Return Nothing
                Return TryCast(mGrid.Columns(mGrid.CurrentCell.ColumnIndex).Tag, GridColumn)
            End Get
            Set(ByVal value As GridColumn)
                If mGrid Is Nothing OrElse value Is Nothing OrElse value.Shown Is Nothing OrElse Not value.Shown.Visible Then Exit Property
                Dim r As Integer = If(mGrid.CurrentCell Is Nothing, 0, mGrid.CurrentCell.RowIndex)
                If r < mGrid.Rows.Count Then mGrid.CurrentCell = mGrid(value.Shown.Index, r)
            End Set
        End Property

        Public Property LeftCoord As Integer
            Get
                If mGrid Is Nothing Then Return 0
                Return mGrid.HorizontalScrollingOffset
            End Get
            Set(ByVal value As Integer)
                If mGrid IsNot Nothing Then mGrid.HorizontalScrollingOffset = Math.Max(0, value)
            End Set
        End Property

        Public ReadOnly Property Focused As Boolean
            Get
                Return mGrid IsNot Nothing AndAlso mGrid.ContainsFocus
            End Get
        End Property

        Public Sub Focus()
            If mGrid IsNot Nothing Then mGrid.Focus()
        End Sub

        ' ---- grid events ----

        Private Sub GridCurrentCellChanged(ByVal sender As Object, ByVal e As EventArgs)
            If mBinding OrElse mMovePending Then Exit Sub
            Dim r As Integer = FocusedRowHandle
            ' While the bound list is being reset the grid may point at no row: wait for a row.
            If r = mLastRow OrElse GetRow(r) Is Nothing Then Exit Sub
            ' The row events run once the grid has finished its move (a save in a handler may
            ' reset the bound list, which the grid does not allow while it moves).
            mMovePending = True
            mGrid.BeginInvoke(New MethodInvoker(AddressOf RowMoved))
        End Sub

        Private Sub RowMoved()
            mMovePending = False
            Dim r As Integer = FocusedRowHandle
            If r = mLastRow OrElse GetRow(r) Is Nothing Then Exit Sub
            Dim prev As Integer = mLastRow
            If mNewRow IsNot Nothing AndAlso Not IsNewRow(r) Then
                ' Leaving the added row: without an edit it is dropped, otherwise it stays.
                Dim nr As Object = mNewRow
                mNewRow = Nothing
                If Not mNewRowEdited Then
                    DropRow(nr)
                    mLastRow = FocusedRowHandle
                    RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, mLastRow))
                    Exit Sub
                End If
            End If
            If prev >= 0 AndAlso prev < RowCount Then
                Dim a As New RowAllowEventArgs(prev, True)
                Dim hadFocus As Boolean = mGrid.ContainsFocus
                Dim col As Integer = If(mGrid.CurrentCell Is Nothing, -1, mGrid.CurrentCell.ColumnIndex)
                ' The grid's own moves while the handler saves are not new moves.
                mBinding = True
                Try
                    ' While the handler runs, the list's position is still the row being left.
                    mSource.Position = prev
                    RaiseEvent BeforeRowUpdate(Me, a)
                    If a.Allow AndAlso r < RowCount Then BackTo(r, col)
                Finally
                    mBinding = False
                End Try
                ' A dialog opened by the handler may leave no control with the focus: it goes back.
                If hadFocus AndAlso Not mGrid.ContainsFocus AndAlso mGrid.CanFocus Then mGrid.Focus()
                If Not a.Allow Then
                    ' The row may not be left: the grid goes back to it.
                    BackTo(prev, col)
                    Exit Sub
                End If
                r = FocusedRowHandle
                If GetRow(r) Is Nothing Then Exit Sub
            End If
            mLastRow = r
            RaiseEvent FocusedRowChanged(Me, New FocusedRowChangedEventArgs(prev, r))
        End Sub

        Private Sub DropRow(ByVal row As Object)
            Dim i As Integer = IndexOfRow(row)
            If i < 0 Then Exit Sub
            mBinding = True
            Try
                mSource.RemoveAt(i)
            Finally
                mBinding = False
            End Try
        End Sub

        Private Sub BackTo(ByVal row As Integer, ByVal col As Integer)
            If row >= mGrid.Rows.Count OrElse mGrid.Columns.Count = 0 Then Exit Sub
            If col < 0 OrElse col >= mGrid.Columns.Count OrElse Not mGrid.Columns(col).Visible Then
                Dim c As DataGridViewColumn = mGrid.Columns.GetFirstColumn(DataGridViewElementStates.Visible)
                If c Is Nothing Then Exit Sub
                col = c.Index
            End If
            mGrid.CurrentCell = mGrid(col, row)
        End Sub

        Private Sub GridKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            If e.KeyData <> Keys.Down OrElse Not CanAddRows Then Exit Sub
            If RowCount > 0 AndAlso FocusedRowHandle <> RowCount - 1 Then Exit Sub
            If mNewRow IsNot Nothing AndAlso Not mNewRowEdited Then Exit Sub
            e.Handled = True
            AddNewRow()
        End Sub

        Private Sub GridEditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs)
            RemoveHandler e.Control.KeyDown, AddressOf GridKeyDown
            AddHandler e.Control.KeyDown, AddressOf GridKeyDown
        End Sub

        Private Sub GridCellValueChanged(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
            If mBinding OrElse e.RowIndex < 0 OrElse e.ColumnIndex < 0 Then Exit Sub
            Dim col As GridColumn = TryCast(mGrid.Columns(e.ColumnIndex).Tag, GridColumn)
            If IsNewRow(e.RowIndex) Then mNewRowEdited = True
            mGrid.Rows(e.RowIndex).ErrorText = ""
            RaiseEvent CellValueChanged(Me, New CellValueChangedEventArgs(e.RowIndex, col, mGrid(e.ColumnIndex, e.RowIndex).Value))
        End Sub

        Private Sub GridDataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs)
            ' A value that does not fit its column stays in the cell for the user to correct.
            e.ThrowException = False
            e.Cancel = True
            If e.RowIndex >= 0 AndAlso e.RowIndex < mGrid.Rows.Count AndAlso e.Exception IsNot Nothing Then mGrid.Rows(e.RowIndex).ErrorText = e.Exception.Message
        End Sub

        ' A new list is bound (told before the grid shows its rows): Mono's list manager keeps the
        ' old position, beyond a shorter list, and the grid then fails on it; it goes to the last row.
        Private Sub SourceMetaDataChanged(ByVal sender As Object, ByVal e As EventArgs)
            Dim cm As CurrencyManager = mSource.CurrencyManager
            If cm.Position >= cm.Count Then GetType(CurrencyManager).GetField("listposition", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).SetValue(cm, cm.Count - 1)
        End Sub

        Private Sub SourceListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs)
            If mAdding OrElse e.ListChangedType <> ListChangedType.ItemAdded OrElse mSource Is Nothing Then Exit Sub
            If e.NewIndex < 0 OrElse e.NewIndex >= mSource.Count Then Exit Sub
            Dim drv As DataRowView = TryCast(mSource(e.NewIndex), DataRowView)
            If drv IsNot Nothing AndAlso Not drv.IsNew AndAlso mGrid IsNot Nothing Then mGrid.BeginInvoke(New MethodInvoker(AddressOf Resync))
            If drv Is Nothing OrElse Not drv.IsNew Then Exit Sub
            RaiseEvent InitNewRow(Me, New InitNewRowEventArgs(e.NewIndex))
        End Sub
    End Class

End Namespace
