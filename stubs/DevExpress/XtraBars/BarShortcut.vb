' Stand-in for DevExpress.XtraBars.BarShortcut: the key that clicks a bar item (see BarManager).
Namespace DevExpress.XtraBars

    Public Class BarShortcut
        Public ReadOnly Property Key As Keys

        Public Sub New(ByVal key As Keys)
            Me.Key = key
        End Sub

        ''' <summary>No key (FRMVEHHED's designer makes its shortcuts so).</summary>
        Public Sub New()
            Me.New(Keys.None)
        End Sub
    End Class

End Namespace
