' Stand-in for DevExpress.XtraTab.XtraTabControl: a WinForms TabControl.
Namespace DevExpress.XtraTab

    Public Class XtraTabControl
        Inherits TabControl

        Public Property SelectedTabPage As XtraTabPage
            Get
                Return TryCast(SelectedTab, XtraTabPage)
            End Get
            Set(ByVal value As XtraTabPage)
                SelectedTab = value
            End Set
        End Property

        Public Property SelectedTabPageIndex As Integer
            Get
                Return SelectedIndex
            End Get
            Set(ByVal value As Integer)
                SelectedIndex = value
            End Set
        End Property
    End Class

End Namespace
