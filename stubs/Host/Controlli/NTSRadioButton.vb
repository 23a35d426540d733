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

        ' An option button excludes the others of its container also when a designer gives it the
        ' check box style (FRM15HHRV).
        Private Sub EscludiAltri(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.CheckedChanged
            If Not Checked OrElse Parent Is Nothing Then Return
            For Each c As Control In Parent.Controls
                If TypeOf c Is NTSRadioButton AndAlso c IsNot Me Then CType(c, NTSRadioButton).Checked = False
            Next
        End Sub

        Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strTit As String, ByVal strCheck As String)
            strTitolo = strTit
            NTSCheckValue = strCheck
        End Sub
    End Class
End Module
