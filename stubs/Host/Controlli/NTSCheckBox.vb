' Stand-in for the host's check box (NTSCheckBox): a DevExpress CheckEdit whose bound value is
' NTSCheckValue when checked and NTSUnCheckValue when not (e.g. "S"/"N").
' The body is class SOLNONEXCheckBox, the control under its other name; NTSCheckBox (SOLNONEXCheckBox.vb) derives from it.
Partial Public Module CLN__STD
    Public Class SOLNONEXCheckBox
        Inherits DevExpress.XtraEditors.CheckEdit

        Public Property NTSDbField As String = ""
        Public Property NTSCheckValue As String = "S"
        Public Property NTSUnCheckValue As String = "N"
        ' Border and pictures of the box (designer settings; the stand-in draws the plain box).
        Public Enum NTSBorderStyle
            None = 0
            [Default] = 1
        End Enum
        Public Property NTSBordeStyle As NTSBorderStyle = NTSBorderStyle.None
        Public Property NTSPictureChecked As String = ""
        Public Property NTSPictureUnchecked As String = ""
        Public strTitolo As String = ""

        Public Property SOLNONEXCheckValue As String
            Get
                Return NTSCheckValue
            End Get
            Set(ByVal value As String)
                NTSCheckValue = value
            End Set
        End Property

        Public Property SOLNONEXUnCheckValue As String
            Get
                Return NTSUnCheckValue
            End Get
            Set(ByVal value As String)
                NTSUnCheckValue = value
            End Set
        End Property

        ''' <summary>The box itself, where its binding (NTSDbField) is set.</summary>
        Public ReadOnly Property NTSText As NTSCheckBox
            Get
                Return Me
            End Get
        End Property

        Public Sub NTSSetParam(ByVal oMenu As CLE__MENU, ByVal strTit As String, ByVal strCheck As String, ByVal strUnCheck As String)
            strTitolo = strTit
            NTSCheckValue = strCheck
            NTSUnCheckValue = strUnCheck
        End Sub

        ''' <summary>Binds Checked to a column holding NTSCheckValue/NTSUnCheckValue.</summary>
        Public Sub NTSAddDataBinding(ByVal bs As BindingSource, ByVal strCampo As String)
            Dim b As New Binding("Checked", bs, strCampo, True, DataSourceUpdateMode.Never)
            AddHandler b.Format, Sub(s, e) e.Value = (NTSCStr(e.Value) = NTSCheckValue)
            AddHandler b.Parse, Sub(s, e) e.Value = If(CBool(e.Value), NTSCheckValue, NTSUnCheckValue)
            DataBindings.Add(b)
        End Sub

        ' A change writes the box's value when its row holds the other one (showing the row writes nothing).
        Private Sub ScriviValore() Handles Me.CheckedChanged
            For Each b As Binding In DataBindings
                If b.BindingManagerBase IsNot Nothing AndAlso b.BindingManagerBase.Position >= 0 AndAlso NTSCStr(CType(b.BindingManagerBase.Current, DataRowView)(b.BindingMemberInfo.BindingField)) <> If(Checked, NTSCheckValue, NTSUnCheckValue) Then b.WriteValue()
            Next
        End Sub
    End Class
End Module
