' Stand-in for DevExpress.XtraBars.BarDockControl: the docked strip area of the form that holds the bars.
Namespace DevExpress.XtraBars

    Public Class BarDockControl
        Inherits Panel

        Public Property Manager As BarManager

        Public Sub New()
            AutoSize = True
            AutoSizeMode = AutoSizeMode.GrowAndShrink
        End Sub
    End Class

End Namespace
