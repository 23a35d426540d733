' Stand-in for the host's list box (NTSListBox); the designers call BeginInit/EndInit on it.
Partial Public Module CLN__STD
    Public Class NTSListBox
        Inherits ListBox
        Implements System.ComponentModel.ISupportInitialize

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class
End Module
