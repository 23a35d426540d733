' Stand-in for DevExpress.XtraBars.BarButtonItem: a bar item shown as a tool strip button or menu item.
Namespace DevExpress.XtraBars

    Public Class BarButtonItem
        Inherits BarItem
    End Class

End Namespace
