' Stand-in for the host's label control (NTSLabel), a WinForms label bound by NTSDbField. The
' controls are nested in the module CLN__STD, so callers reach them both as SytaVan.NTSLabel and as
' CLN__STD.NTSLabel.
' The body is class SOLNONEXLabel, the control under its other name; NTSLabel (SOLNONEXLabel.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXLabel
        Inherits Label
        Public Enum SOLNONEXBorderStyle
            NoBorder = NTSBorderStyle.None
        End Enum


        Public Enum NTSBorderStyle
            None
            Flat
            FixedSingle
            [Single]
            Fixed3D
            TopAndBottom
            Bordato
            GroupStyle
            Incassato
            InsetBorder3D
            Recessed
            Rilievo
            Sunken
            BOTTONE
            [Default]
        End Enum

        Public Property NTSDbField As String = ""
        Public Property Tooltip As String = ""
        Private eBordo As NTSBorderStyle = NTSBorderStyle.None

        Public Property NTSBordeStyle As NTSBorderStyle
            Get
                Return eBordo
            End Get
            Set(ByVal value As NTSBorderStyle)
                eBordo = value
                Select Case value
                    Case NTSBorderStyle.None, NTSBorderStyle.Flat : BorderStyle = Windows.Forms.BorderStyle.None
                    Case NTSBorderStyle.FixedSingle, NTSBorderStyle.Single, NTSBorderStyle.Bordato, NTSBorderStyle.GroupStyle, NTSBorderStyle.TopAndBottom : BorderStyle = Windows.Forms.BorderStyle.FixedSingle
                    Case Else : BorderStyle = Windows.Forms.BorderStyle.Fixed3D
                End Select
            End Set
        End Property

        Public Property SOLNONEXDbField As String
            Get
                Return NTSDbField
            End Get
            Set(ByVal value As String)
                NTSDbField = value
            End Set
        End Property

        Public Property SOLNONEXBordeStyle As SOLNONEXLabel.SOLNONEXBorderStyle
            Get
                Return CType(eBordo, SOLNONEXLabel.SOLNONEXBorderStyle)
            End Get
            Set(ByVal value As SOLNONEXLabel.SOLNONEXBorderStyle)
                NTSBordeStyle = CType(value, NTSBorderStyle)
            End Set
        End Property

        ''' <summary>At least a line of its font high inside its border, as Mono draws no text in a lower
        ''' label (13 px), and at least as wide as its text (Mono's font is wider than the layouts').</summary>
        Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
            MyBase.SetBoundsCore(x, y, Math.Max(width, PreferredWidth), Math.Max(height, Font.Height + If(BorderStyle = Windows.Forms.BorderStyle.None, 2, 4)), specified)
        End Sub

        Protected Overrides Sub OnTextChanged(ByVal e As EventArgs)
            MyBase.OnTextChanged(e)
            If PreferredWidth > Width Then Width = PreferredWidth
        End Sub

        ''' <summary>Binds the text to a column of the source (read only: a label shows the value).</summary>
        Public Sub NTSAddDataBinding(ByVal bs As BindingSource, ByVal strCampo As String)
            DataBindings.Add("Text", bs, strCampo, True, DataSourceUpdateMode.Never)
        End Sub
    End Class
End Module
