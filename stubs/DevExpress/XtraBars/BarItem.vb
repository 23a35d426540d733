' Stand-in for DevExpress.XtraBars.BarItem: a command shown as tool strip buttons or menu items;
' a click on any of them raises ItemClick.
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    Public Class BarItem
        Inherits Component

        Private mCaption As String = ""
        Private mGlyph As Image
        Private mEnabled As Boolean = True
        Private mVisible As Boolean = True
        Private mVisibility As BarItemVisibility = BarItemVisibility.Always
        ' The tool strip items that show this item (made by Bar/BarSubItem when the bars are built).
        Protected ReadOnly Shown As New List(Of ToolStripItem)

        Public Event ItemClick As ItemClickEventHandler

        Public Property Id As Integer
        Public Property Name As String = ""
        Public Property ItemShortcut As BarShortcut
        Public Property PaintStyle As BarItemPaintStyle

        Public Property Caption As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value
                Refresh()
            End Set
        End Property

        Public Property Glyph As Image
            Get
                Return mGlyph
            End Get
            Set(ByVal value As Image)
                mGlyph = value
                Refresh()
            End Set
        End Property

        Public Property Enabled As Boolean
            Get
                Return mEnabled
            End Get
            Set(ByVal value As Boolean)
                mEnabled = value
                Refresh()
            End Set
        End Property

        Public Property Visible As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Refresh()
            End Set
        End Property

        Public Property Visibility As BarItemVisibility
            Get
                Return mVisibility
            End Get
            Set(ByVal value As BarItemVisibility)
                mVisibility = value
                Refresh()
            End Set
        End Property

        ' True when the item is shown and can be clicked.
        Friend ReadOnly Property CanClick As Boolean
            Get
                Return mEnabled AndAlso mVisible AndAlso mVisibility <> BarItemVisibility.Never
            End Get
        End Property

        ' The manager that shows the item (set when the bars are built).
        Friend Manager As BarManager

        Public Sub PerformClick()
            If Not CanClick Then Exit Sub
            Dim had As Control = Nothing
            If Manager IsNot Nothing Then
                Manager.EndCellEdit()
                had = Manager.FocusedControl()
                While had IsNot Nothing AndAlso Not TypeOf had Is DataGridView AndAlso TypeOf had.Parent Is DataGridView
                    had = had.Parent
                End While
            End If
            RaiseEvent ItemClick(Me, New ItemClickEventArgs(Me))
            ' A dialog opened by the handler may leave no control with the focus: it goes back.
            If had IsNot Nothing AndAlso Not had.IsDisposed AndAlso had.CanFocus AndAlso Not had.ContainsFocus Then had.Focus()
        End Sub

        ' Makes the tool strip item that shows this item on a bar (inMenu = False) or in a menu.
        Friend Overridable Function CreateStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim t As ToolStripItem
            If inMenu Then t = New ToolStripMenuItem Else t = New ToolStripButton
            AddHandler t.Click, Sub() PerformClick()
            Track(t)
            Return t
        End Function

        Protected Sub Track(ByVal t As ToolStripItem)
            t.Name = Name
            t.AutoToolTip = False
            Shown.Add(t)
            RefreshItem(t)
        End Sub

        Private Sub Refresh()
            For Each t As ToolStripItem In Shown
                RefreshItem(t)
            Next
        End Sub

        Private Sub RefreshItem(ByVal t As ToolStripItem)
            t.Text = mCaption
            t.Image = mGlyph
            t.Enabled = mEnabled
            t.Visible = mVisible AndAlso mVisibility <> BarItemVisibility.Never
        End Sub
    End Class

End Namespace
