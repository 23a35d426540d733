' Stand-in for the DevExpress.Utils appearance objects (colours, font, text options) on plain WinForms.
Namespace DevExpress.Utils

    Public Class AppearanceObject
        ''' <summary>
        ''' Assigning BackColor or ForeColor here leaves Options.UseBackColor and UseForeColor
        ''' unchanged in this stub, whereas DevExpress turns them on.
        ''' </summary>
        Public Property BackColor As Color = Color.Empty
        Public Property ForeColor As Color = Color.Empty
        Public Property Font As Font
        Public Property GradientMode As System.Drawing.Drawing2D.LinearGradientMode
        Public ReadOnly Property Options As New AppearanceOptions
        Public ReadOnly Property TextOptions As New TextOptions
    End Class

    Public Class AppearanceOptions
        Public Property UseBackColor As Boolean
        Public Property UseForeColor As Boolean
        Public Property UseFont As Boolean
        Public Property UseTextOptions As Boolean
        Public Property UseImage As Boolean
    End Class

    Public Class TextOptions
        Public Property HAlignment As HorzAlignment
        Public Property VAlignment As VertAlignment
        Public Property WordWrap As WordWrap
    End Class

End Namespace
