' Stand-in for DevExpress.XtraBars.BarManager: builds each bar as a ToolStrip in the form's dock
' controls, and clicks an item when its shortcut key is pressed on the form.
Imports System.ComponentModel

Namespace DevExpress.XtraBars

    Public Class BarManager
        Inherits Component
        Implements ISupportInitialize

        Private mForm As Control
        Private mBuilt As Boolean
        Private mInit As Boolean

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
                If mForm IsNot Nothing Then RemoveHandler mForm.KeyDown, AddressOf FormKeyDown
                mForm = value
                If mForm Is Nothing Then Exit Property
                If TypeOf mForm Is Form Then CType(mForm, Form).KeyPreview = True
                AddHandler mForm.KeyDown, AddressOf FormKeyDown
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

        ' A click on a bar does not take the focus: the value typed in a grid cell is kept first.
        Friend Sub EndCellEdit()
            Dim c As Control = mForm
            While TypeOf c Is ContainerControl AndAlso CType(c, ContainerControl).ActiveControl IsNot Nothing
                c = CType(c, ContainerControl).ActiveControl
            End While
            While c IsNot Nothing AndAlso Not TypeOf c Is DataGridView
                c = c.Parent
            End While
            Dim g As DataGridView = TryCast(c, DataGridView)
            If g IsNot Nothing AndAlso g.IsCurrentCellInEditMode Then g.EndEdit()
        End Sub

        Private Sub FormKeyDown(ByVal sender As Object, ByVal e As KeyEventArgs)
            For Each it As BarItem In Items
                If it.ItemShortcut IsNot Nothing AndAlso it.ItemShortcut.Key = e.KeyData AndAlso it.CanClick Then
                    e.Handled = True
                    it.PerformClick()
                    Exit Sub
                End If
            Next
        End Sub
    End Class

End Namespace
