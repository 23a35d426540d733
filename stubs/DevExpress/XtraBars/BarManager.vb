' Stand-in for DevExpress.XtraBars.BarManager: builds each bar as a ToolStrip in the form's dock
' controls, and clicks an item when its shortcut key is pressed on the form (also while a grid cell
' or an editor has the focus).
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Private mForm As Control
        Private mBuilt As Boolean
        Private mInit As Boolean
        Private mFilter As KeyFilter

        Public Property AllowCustomization As Boolean = True
        Public Property MaxItemId As Integer
        Public ReadOnly Property Bars As New List(Of Bar)
        Public ReadOnly Property Items As New List(Of BarItem)
        Public ReadOnly Property DockControls As New List(Of BarDockControl)

        Public Sub New()
        End Sub

        Public Sub New(ByVal container As IContainer)
            container.Add(Me)
        End Sub

        Public Property Form As Control
            Get
                Return mForm
            End Get
            Set(ByVal value As Control)
                mForm = value
                If mForm Is Nothing Then Exit Property
                If mFilter Is Nothing Then
                    mFilter = New KeyFilter(Me)
                    Application.AddMessageFilter(mFilter)
                    AddHandler mForm.Disposed, Sub() Application.RemoveMessageFilter(mFilter)
                End If
                If Not mInit Then Build()
            End Set
        End Property

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
            mInit = True
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
            mInit = False
            Build()
        End Sub

        ' Puts each bar's strip in the dock control on its side (a dock control without a side takes
        ' the first bar that needs one), or straight on the form when there is none.
        Private Sub Build()
            If mBuilt OrElse mForm Is Nothing OrElse Bars.Count = 0 Then Exit Sub
            mBuilt = True
            For Each it As BarItem In Items
                it.Manager = Me
            Next
            For Each b As Bar In Bars
                Dim ts As ToolStrip = b.CreateStrip()
                Dim side As DockStyle = SideOf(b.DockStyle)
                Dim host As BarDockControl = DockControls.Find(Function(d) d.Dock = side)
                If host Is Nothing Then host = DockControls.Find(Function(d) d.Dock = DockStyle.None)
                If host IsNot Nothing Then
                    host.Dock = side
                    ts.Dock = DockStyle.Top
                    host.Controls.Add(ts)
                Else
                    ts.Dock = side
                    mForm.Controls.Add(ts)
                End If
            Next
        End Sub

        Private Shared Function SideOf(ByVal s As BarDockStyle) As DockStyle
            Select Case s
                Case BarDockStyle.Bottom : Return DockStyle.Bottom
                Case BarDockStyle.Left : Return DockStyle.Left
                Case BarDockStyle.Right : Return DockStyle.Right
                Case Else : Return DockStyle.Top
            End Select
        End Function

        ' The control that has the focus in the form (Nothing when none has).
        Friend Function FocusedControl() As Control
            Dim c As Control = mForm
            While TypeOf c Is ContainerControl AndAlso CType(c, ContainerControl).ActiveControl IsNot Nothing
                c = CType(c, ContainerControl).ActiveControl
            End While
            If c Is mForm Then Return Nothing
            Return c
        End Function

        ' A click on a bar does not take the focus: the row being edited in a grid is written to its
        ' data source first (a new row once something was typed in it).
        Friend Sub EndCellEdit()
            Dim c As Control = FocusedControl()
            While c IsNot Nothing AndAlso Not TypeOf c Is DataGridView
                c = c.Parent
            End While
            Dim g As DataGridView = TryCast(c, DataGridView)
            If g Is Nothing Then Exit Sub
            Dim gc As DevExpress.XtraGrid.GridControl = TryCast(g.Parent, DevExpress.XtraGrid.GridControl)
            Dim gv As DevExpress.XtraGrid.Views.Grid.GridView = If(gc Is Nothing, Nothing, TryCast(gc.MainView, DevExpress.XtraGrid.Views.Grid.GridView))
            If gv IsNot Nothing Then
                gv.PostRow()
            ElseIf g.IsCurrentCellInEditMode Then
                g.EndEdit()
            End If
        End Sub

        ' Clicks the item whose shortcut is the key, once the key message is done with (its handler
        ' may open a dialog); False when no item has the key.
        Private Function ClickShortcut(ByVal key As Keys) As Boolean
            For Each it As BarItem In Items
                If it.ItemShortcut IsNot Nothing AndAlso it.ItemShortcut.Key = key AndAlso it.CanClick Then
                    mForm.BeginInvoke(New MethodInvoker(AddressOf it.PerformClick))
                    Return True
                End If
            Next
            Return False
        End Function

        ' Sees the keys pressed in the form before its controls do.
        Private Class KeyFilter
            Implements IMessageFilter

            Private Const WM_KEYDOWN As Integer = &H100
            Private Const WM_SYSKEYDOWN As Integer = &H104
            Private ReadOnly mManager As BarManager

            Public Sub New(ByVal manager As BarManager)
                mManager = manager
            End Sub

            Public Function PreFilterMessage(ByRef m As Message) As Boolean Implements IMessageFilter.PreFilterMessage
                If m.Msg <> WM_KEYDOWN AndAlso m.Msg <> WM_SYSKEYDOWN Then Return False
                ' Only keys sent to the form or one of its controls (or to no control while the form
                ' is the active one).
                Dim f As Control = mManager.mForm
                If f Is Nothing OrElse Not f.Enabled Then Return False
                If m.HWnd = IntPtr.Zero Then
                    Dim a As System.Windows.Forms.Form = System.Windows.Forms.Form.ActiveForm
                    If a Is Nothing OrElse a IsNot f.FindForm() AndAlso a IsNot f Then Return False
                Else
                    Dim c As Control = Control.FromChildHandle(m.HWnd)
                    While c IsNot Nothing AndAlso c IsNot f
                        c = c.Parent
                    End While
                    If c Is Nothing Then Return False
                End If
                Return mManager.ClickShortcut(CType(CInt(m.WParam.ToInt64() And &HFFFF), Keys) Or Control.ModifierKeys)
            End Function
        End Class
    End Class

End Namespace
