' Stand-in for DevExpress.XtraEditors.GroupControl: a WinForms GroupBox with the appearance settings
' and ShowCaption the designers set.
Namespace DevExpress.XtraEditors

    Public Class GroupControl
        Inherits GroupBox
        Implements System.ComponentModel.ISupportInitialize

        Private mShowCaption As Boolean = True
        Private mCaption As String = ""

        ''' <summary>
        ''' Appearance is never read here, so it does not change the box, while DevExpress paints
        ''' the group with it.
        ''' </summary>
        Public ReadOnly Property Appearance As New DevExpress.Utils.AppearanceObject

        Public Property ShowCaption As Boolean
            Get
                Return mShowCaption
            End Get
            Set(ByVal value As Boolean)
                mShowCaption = value
                MyBase.Text = If(value, mCaption, "")
            End Set
        End Property

        <System.ComponentModel.Browsable(True)>
        Public Overrides Property Text As String
            Get
                Return mCaption
            End Get
            Set(ByVal value As String)
                mCaption = value
                MyBase.Text = If(mShowCaption, value, "")
            End Set
        End Property

        Public Sub BeginInit() Implements System.ComponentModel.ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements System.ComponentModel.ISupportInitialize.EndInit
        End Sub
    End Class

End Namespace
