' Stand-in for DevExpress.XtraTab.XtraTabControl: a WinForms TabControl.
Namespace DevExpress.XtraTab

    Public Class XtraTabControl
        Inherits TabControl
        Implements System.ComponentModel.ISupportInitialize

        ''' <summary>
        ''' Empty here, as is EndInit; DevExpress's control defers layout between them.
        ''' </summary>
        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub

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
