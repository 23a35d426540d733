' Stand-in for DevExpress.XtraEditors.PanelControl: a WinForms Panel with the border, appearance and
' look-and-feel settings the designers set.
Imports DevExpress.XtraEditors.Controls

Namespace DevExpress.XtraEditors

    Public Class PanelControl
        Inherits Panel
        Implements System.ComponentModel.ISupportInitialize

        Private mBorderStyle As BorderStyles

        ''' <summary>
        ''' Appearance and LookAndFeel are never read here, while DevExpress paints the panel with
        ''' them and its skin.
        ''' </summary>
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

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
