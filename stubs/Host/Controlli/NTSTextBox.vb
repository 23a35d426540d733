' Stand-in for the host's text box (NTSTextBox), the base of NTSTextBoxStr/Num/Data: a DevExpress
' ButtonEdit (the designers give it buttons) with a title, a required flag, a zoom, binding by NTSDbField and the event
' ValidatedAndChanged (raised on leaving the box when its text differs from NTSOldValue).
Partial Public Module CLN__STD
    Public Class NTSTextBox
        Inherits DevExpress.XtraEditors.ButtonEdit

        Public Property NTSDbField As String = ""
        Public Property NTSForzaVisZoom As Boolean = False
        Public Property NTSOldValue As String = ""
        Public Property NTSFormat As String = ""
        Public oMenu As CLE__MENU
        Public strTitolo As String = ""
        Public bRichiesto As Boolean = False
        Public strZoom As String = ""

        Public Event ValidatedAndChanged(ByVal sender As Object, ByVal e As EventArgs)

        Public Property SOLNONEXDbField As String
            Get
                Return NTSDbField
            End Get
            Set(ByVal value As String)
                NTSDbField = value
            End Set
        End Property

        Public Property SOLNONEXForzaVisZoom As Boolean
            Get
                Return NTSForzaVisZoom
            End Get
            Set(ByVal value As Boolean)
                NTSForzaVisZoom = value
            End Set
        End Property

        Public Property SOLNONEXOldValue As String
            Get
                Return NTSOldValue
            End Get
            Set(ByVal value As String)
                NTSOldValue = value
            End Set
        End Property

        Public Property SOLNONEXFormat As String
            Get
                Return NTSFormat
            End Get
            Set(ByVal value As String)
                NTSFormat = value
            End Set
        End Property

        Protected Sub ImpostaParam(ByVal Menu As CLE__MENU, ByVal strTit As String)
            oMenu = Menu
            strTitolo = strTit
            AccessibleName = strTit
        End Sub

        Public Sub NTSSetRichiesto()
            bRichiesto = True
        End Sub

        Public Sub NTSSetParamZoom(Optional ByVal strNomeZoom As String = "")
            strZoom = strNomeZoom
        End Sub

        ''' <summary>Opens the zoom of the box (F5): the stand-in's zoom keeps the code as it is.</summary>
        Public Sub NTSZoom()
            If strZoom = "" Then Return
            Dim z As New CLN__ZOOM
            z.strIn = Text
            z.ZoomStrIn(strZoom, If(oMenu Is Nothing, "", oMenu.App.Ditta), Nothing)
            If z.strIn <> Text Then Text = z.strIn
        End Sub

        Protected Overrides Sub OnValidated(ByVal e As EventArgs)
            MyBase.OnValidated(e)
            If NTSCStr(Text) <> NTSOldValue Then
                NTSOldValue = NTSCStr(Text)
                RaiseEvent ValidatedAndChanged(Me, e)
            End If
        End Sub

        ''' <summary>Binds the text to a column of the source.</summary>
        Public Overridable Sub NTSAddDataBinding(ByVal bs As BindingSource, ByVal strCampo As String)
            DataBindings.Add("Text", bs, strCampo, True, DataSourceUpdateMode.OnValidation, "")
        End Sub
    End Class
End Module
