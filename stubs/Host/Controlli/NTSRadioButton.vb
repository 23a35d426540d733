' Stand-in for the host's option button (NTSRadioButton): a DevExpress CheckEdit in radio style
' (checking one unchecks the others of the same container).
Partial Public Module CLN__STD
    Public Class NTSRadioButton
        Inherits DevExpress.XtraEditors.CheckEdit

        Public Enum NTSBorderStyle
            None
        End Enum

        Public Property NTSCheckValue As String = "S"
        Public Property NTSPictureChecked As String = ""
        Public Property NTSPictureUnchecked As String = ""
        Public Property NTSBordeStyle As NTSBorderStyle = NTSBorderStyle.None
        Public strTitolo As String = ""

        Public Sub New()
            Properties.CheckStyle = DevExpress.XtraEditors.Controls.CheckStyles.Radio
        End Sub

        Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strTit As String, ByVal strCheck As String)
            strTitolo = strTit
            NTSCheckValue = strCheck
        End Sub
    End Class
End Module
