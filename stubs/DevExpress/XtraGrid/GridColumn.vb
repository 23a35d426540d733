' Stand-in for DevExpress.XtraGrid.Columns.GridColumn and its collection and options: one column of a
' GridView, shown as a DataGridView column bound to FieldName (caption, visibility, width, editing).
Imports DevExpress.Utils

Namespace DevExpress.XtraGrid.Columns

    Public Class GridColumn
        Inherits System.ComponentModel.Component

        Private mCaption As String = ""
        ''' <summary>
        ''' Starts True while VisibleIndex is -1, and stays -1 if Visible is later set True; in
        ''' DevExpress a new column is hidden, and setting Visible to True gives it a place at the
        ''' end.
        ''' </summary>
        Private mVisible As Boolean = True
        Private mVisibleIndex As Integer = -1
        Private mWidth As Integer = 75
        Private mEnabled As Boolean = True
        ' The grid column that shows this column (set by the view when it binds).
        Friend Shown As DataGridViewColumn

        Public Property Name As String = ""
        Public Property FieldName As String = ""
        Public Property FilterMode As ColumnFilterMode
        Public Property ColumnEdit As DevExpress.XtraEditors.Repository.RepositoryItem
        Public ReadOnly Property AppearanceCell As New AppearanceObject
        Public ReadOnly Property AppearanceHeader As New AppearanceObject
        Public ReadOnly Property OptionsColumn As New OptionsColumn
        Public ReadOnly Property OptionsFilter As New OptionsColumnFilter
        Public Property View As DevExpress.XtraGrid.Views.Grid.GridView

        Public Sub New()
            AddHandler OptionsColumn.Changed, Sub() Apply()
        End Sub

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value
                Apply()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                If Not value Then mVisibleIndex = -1
                Apply()
            End Set
        End Property

        Public Property VisibleIndex As Integer
            Get
                Return mVisibleIndex
            End Get
            Set(ByVal value As Integer)
                mVisibleIndex = value
                mVisible = value >= 0
                If View IsNot Nothing Then View.LayoutColumns() Else Apply()
            End Set
        End Property

        Public Property Width As Integer
            Get
                Return mWidth
            End Get
            Set(ByVal value As Integer)
                mWidth = value
                Apply()
            End Set
        End Property

        ' False makes the column's cells read only; as in the NTS grid, it decides whether the column
        ' is edited (OptionsColumn.AllowEdit does not).
        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
                Apply()
            End Set
        End Property

        ' Passes the settings on to the shown grid column.
        Friend Sub Apply()
            If Shown Is Nothing Then Exit Sub
            Shown.HeaderText = mCaption
            Shown.Visible = mVisible
            If mWidth > 0 Then Shown.Width = mWidth
            Shown.ReadOnly = Not mEnabled OrElse OptionsColumn.ReadOnly
            Shown.SortMode = If(OptionsColumn.AllowSort = DefaultBoolean.False, DataGridViewColumnSortMode.NotSortable, DataGridViewColumnSortMode.Automatic)
        End Sub
    End Class

    Public Class GridColumnCollection
        Inherits System.Collections.ObjectModel.Collection(Of GridColumn)

        Friend Event Changed As EventHandler

        Public Sub AddRange(ByVal columns As GridColumn())
            For Each c As GridColumn In columns
                Add(c)
            Next
        End Sub

        ''' <summary>
        ''' Falls back to matching Name, ignoring case, when no FieldName matches; DevExpress's
        ''' string indexer looks up FieldName only.
        ''' </summary>
        Default Public Overloads ReadOnly Property Item(ByVal fieldName As String) As GridColumn
            Get
                For Each c As GridColumn In Me
                    If String.Equals(c.FieldName, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                For Each c As GridColumn In Me
                    If String.Equals(c.Name, fieldName, StringComparison.OrdinalIgnoreCase) Then Return c
                Next
                Return Nothing
            End Get
        End Property

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As GridColumn)
            MyBase.InsertItem(index, item)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub

        Protected Overrides Sub RemoveItem(ByVal index As Integer)
            MyBase.RemoveItem(index)
            RaiseEvent Changed(Me, EventArgs.Empty)
        End Sub
    End Class

    Public Class OptionsColumn
        Private mAllowEdit As Boolean = True
        Private mReadOnly As Boolean
        Private mAllowSort As DefaultBoolean

        Friend Event Changed As EventHandler

        ''' <summary>
        ''' Only raises Changed, which reapplies settings that ignore it; in DevExpress False stops
        ''' the column's cells being edited.
        ''' </summary>
        Public Property AllowEdit As Boolean
            Get
                Return mAllowEdit
            End Get
            Set(ByVal value As Boolean)
                mAllowEdit = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property [ReadOnly] As Boolean
            Get
                Return mReadOnly
            End Get
            Set(ByVal value As Boolean)
                mReadOnly = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property

        Public Property AllowSort As DefaultBoolean
            Get
                Return mAllowSort
            End Get
            Set(ByVal value As DefaultBoolean)
                mAllowSort = value
                RaiseEvent Changed(Me, EventArgs.Empty)
            End Set
        End Property
    End Class

    Public Class OptionsColumnFilter
        Public Property AllowFilter As Boolean = True
        Public Property FilterPopupMode As FilterPopupMode
    End Class

End Namespace
