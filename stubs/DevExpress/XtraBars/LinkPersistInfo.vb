' Stand-in for DevExpress.XtraBars.LinkPersistInfo: one item shown on a bar or sub menu, optionally after a separator.
Namespace DevExpress.XtraBars

    Public Class LinkPersistInfo
        Public Property Item As BarItem
        Public Property BeginGroup As Boolean

        Public Sub New(ByVal item As BarItem)
            Me.Item = item
        End Sub

        Public Sub New(ByVal item As BarItem, ByVal beginGroup As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub

        Public Sub New(ByVal userDefine As BarLinkUserDefines, ByVal beginGroup As Boolean, ByVal item As BarItem, ByVal visible As Boolean)
            Me.Item = item
            Me.BeginGroup = beginGroup
        End Sub
    End Class

End Namespace
