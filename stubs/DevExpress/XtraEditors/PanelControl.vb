' Stand-in for DevExpress.XtraEditors.PanelControl: a WinForms Panel with the border, appearance and
' look-and-feel settings the designers set.
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Class PanelControl
        Inherits Panel

        Private mBorderStyle As BorderStyles

        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject
        Public ReadOnly Property LookAndFeel As New DevExpress.LookAndFeel.UserLookAndFeel

        Public Sub New()
            MyBase.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        End Sub

        Public Shadows Property BorderStyle As BorderStyles
            Get
                Return mBorderStyle
            End Get
            Set(ByVal value As BorderStyles)
                mBorderStyle = value
                MyBase.BorderStyle = If(value = BorderStyles.NoBorder, System.Windows.Forms.BorderStyle.None, System.Windows.Forms.BorderStyle.FixedSingle)
            End Set
        End Property
    End Class

End Namespace
