' Stand-in for DevExpress.XtraBars.BarSubItem: a bar item that opens a drop-down menu of its linked items.
Namespace DevExpress.XtraBars

    Public Class BarSubItem
        Inherits BarItem

        Public ReadOnly Property LinksPersistInfo As New List(Of LinkPersistInfo)

        Friend Overrides Function CreateStripItem(ByVal inMenu As Boolean) As ToolStripItem
            Dim t As ToolStripDropDownItem
            If inMenu Then t = New ToolStripMenuItem Else t = New ToolStripDropDownButton
            For Each l As LinkPersistInfo In LinksPersistInfo
                If l.Item Is Nothing Then Continue For
                If l.BeginGroup AndAlso t.DropDownItems.Count > 0 Then t.DropDownItems.Add(New ToolStripSeparator)
                t.DropDownItems.Add(l.Item.CreateStripItem(True))
            Next
            Track(t)
            Return t
        End Function
    End Class

End Namespace
