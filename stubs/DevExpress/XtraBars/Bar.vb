' Stand-in for DevExpress.XtraBars.Bar: a tool bar, shown as a ToolStrip of its linked items.
Namespace DevExpress.XtraBars

    Public Class Bar
        Inherits System.ComponentModel.Component

        Public Property BarName As String = ""
        Public Property Text As String = ""
        Public Property DockCol As Integer
        Public Property DockRow As Integer
        Public Property DockStyle As BarDockStyle = BarDockStyle.Top
        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)
        Public ReadOnly Property OptionsBar As New OptionsBar
        ' The strip that shows the bar once the manager has built it.
        Public Property Strip As ToolStrip

        Friend Function CreateStrip() As ToolStrip
            Dim ts As New ToolStrip
            ts.Name = BarName
            ts.Text = Text
            ' The grip is always hidden here, whatever OptionsBar.DrawDragBorder says. In
            ' DevExpress that option decides whether the bar draws its drag border.
            ts.GripStyle = ToolStripGripStyle.Hidden
            ts.CanOverflow = True
            For Each l As LinkPersistInfo In LinksPersistInfo
                If l.Item Is Nothing Then Continue For
                If l.BeginGroup AndAlso ts.Items.Count > 0 Then ts.Items.Add(New ToolStripSeparator)
                ts.Items.Add(l.Item.CreateStripItem(False))
            Next
            If DockStyle = BarDockStyle.Left OrElse DockStyle = BarDockStyle.Right Then ts.LayoutStyle = ToolStripLayoutStyle.VerticalStackWithOverflow
            Strip = ts
            Return ts
        End Function
    End Class

    Public Class OptionsBar
        Public Property AllowQuickCustomization As Boolean = True
        Public Property DisableClose As Boolean
        Public Property DrawDragBorder As Boolean = True
        Public Property UseWholeRow As Boolean
    End Class

End Namespace
