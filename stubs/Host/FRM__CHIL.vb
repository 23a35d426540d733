' Stand-in for the host's child form (FRM__CHIL), the base of every form: menu, application,
' company, entity events, data binding by NTSDbField, control rules and report formula helpers.
Public Class FRM__CHIL
    Inherits Form

    Public oMenu As CLE__MENU
    Public oApp As CLE__APP
    Public DittaCorrente As String = ""
    Public GctlTipoDoc As String = ""
    Public oScript As INT__SCRIPT
    Public SerieMaxLen As Integer = 3
    Public CodartMaxLen As Integer = 18
    Public bRemoting As Boolean = False
    Public strRemoteServer As String = ""
    Public strRemotePort As String = ""
    Public NTSLastControlFocussed As Control
    Public dttSmartArt As New DataTable("SmartArt")
    Public NTSZOOM As New CLN__ZOOM
    ' The form's pop-up and automatic message panels (not shown here; designers set their look) and its help topic.
    Public frmPopup As New DevExpress.XtraEditors.PanelControl
    Public frmAuto As New DevExpress.XtraEditors.PanelControl
    Public HelpContext As String = ""

    ''' <summary>Raised once, the first time the form is activated.</summary>
    Public Event ActivatedFirst(ByVal sender As Object, ByVal e As EventArgs)
    Private bActivated As Boolean = False

    Public Property NTSScript() As INT__SCRIPT
        Get
            Return oScript
        End Get
        Set(ByVal value As INT__SCRIPT)
            oScript = value
        End Set
    End Property

    Public Overridable Sub InitializeComponent()
    End Sub

    Protected Overrides Sub OnActivated(ByVal e As EventArgs)
        MyBase.OnActivated(e)
        If Not bActivated Then
            bActivated = True
            RaiseEvent ActivatedFirst(Me, e)
        End If
    End Sub

    '-------------------------------------------------------------------------------------------
    ' entity events
    '-------------------------------------------------------------------------------------------
    ''' <summary>Handles an entity's RemoteEvent: "" shows the message, "MSG_YESNO" asks and gives
    ''' back "YES"/"NO" in RetValue; other types are for the form's own override.</summary>
    Public Overridable Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As NTSEventArgs)
        If Not IsMyThrowRemoteEvent() Then Return
        Select Case e.TipoEvento
            Case ""
                If e.Message <> "" Then oApp.MsgBoxInfo(e.Message)
            Case "MSG_YESNO"
                e.RetValue = If(oApp.MsgBoxInfoYesNo_DefYes(e.Message) = DialogResult.Yes, "YES", "NO")
            Case "INPUTBOX"
                e.RetValue = oApp.InputBoxNew(e.Message, "", "S", False)
        End Select
    End Sub

    ''' <summary>The event raised belongs to this form (always so: one form per entity here).</summary>
    Public Function IsMyThrowRemoteEvent() As Boolean
        Return True
    End Function

    '-------------------------------------------------------------------------------------------
    ' controls
    '-------------------------------------------------------------------------------------------
    ''' <summary>Ends the edits in progress, so their values reach the bound rows: the edit box being
    ''' edited (the active one) writes its value when changed (the others wrote theirs when left, combos
    ''' and check boxes when changed), the bound rows and the grids' current rows end their edit.</summary>
    Public Sub ValidaLastControl()
        ScriviValori(Me, NTSFindControlFocused(Me))
    End Sub

    ' True from a WM_CLOSE (&H10) to the validation its closing runs.
    Private bChiusura As Boolean

    Protected Overrides Sub WndProc(ByRef m As Message)
        bChiusura = (m.Msg = &H10)
        MyBase.WndProc(m)
    End Sub

    ''' <summary>Closing ends the edit of the control being edited only, as .NET's closing validates the
    ''' active control (Mono's validates every box, and its boxes write back values nobody changed).</summary>
    Public Overrides Function ValidateChildren() As Boolean
        If Not bChiusura Then Return MyBase.ValidateChildren()
        bChiusura = False
        ValidaLastControl()
        Return True
    End Function

    ' The text each bound box showed when it last read or wrote its row: a box still showing it has no edit to end.
    Private ReadOnly dicTesto As New Dictionary(Of Binding, String)

    Private Sub ScriviValori(ByVal ctlPadre As Control, ByVal ctlAttivo As Control)
        For Each c As Control In ctlPadre.Controls
            For Each b As Binding In c.DataBindings
                Dim strTesto As String = Nothing
                If b.DataSourceUpdateMode = DataSourceUpdateMode.OnValidation AndAlso (c Is ctlAttivo OrElse c.Contains(ctlAttivo)) AndAlso
                   Not (dicTesto.TryGetValue(b, strTesto) AndAlso strTesto = c.Text) Then b.WriteValue()
                If TypeOf b.DataSource Is BindingSource Then CType(b.DataSource, BindingSource).EndEdit()
            Next
            Dim g As DevExpress.XtraGrid.GridControl = TryCast(c, DevExpress.XtraGrid.GridControl)
            If g IsNot Nothing AndAlso TypeOf g.MainView Is DevExpress.XtraGrid.Views.Grid.GridView Then
                CType(g.MainView, DevExpress.XtraGrid.Views.Grid.GridView).UpdateCurrentRow()
            End If
            ScriviValori(c, ctlAttivo)
        Next
    End Sub

    ''' <summary>Applies the control rules of the document type (none in the stand-in).</summary>
    Public Sub GctlSetRoules()
    End Sub

    ''' <summary>Sets a control (or bar item, grid column) visible and enabled as its rules say;
    ''' with no rules it is enabled (a control its form hid is shown again).</summary>
    Public Sub GctlSetVisEnab(ByVal ctl As Object, ByVal bFiller As Boolean)
        Try
            If TypeOf ctl Is Control AndAlso Not CType(ctl, Control).Visible Then CType(ctl, Control).Visible = True
            If Not CBool(ctl.Enabled) Then ctl.Enabled = True
        Catch
        End Try
    End Sub

    ''' <summary>Puts the default values of the control rules in the controls (none in the stand-in).</summary>
    Public Sub GctlApplicaDefaultValue(ByVal bFiller As Boolean)
    End Sub

    ''' <summary>Applies the control rules' default values to a grid's new rows (none in the stand-in).</summary>
    Public Sub GctlApplicaDefaultValueGrid(ByVal grv As Object)
    End Sub

    ''' <summary>Checks the edit boxes' values against the rules their NTSSetParam gave them (not to be
    ''' left empty, range); False, with the box named, at the first that breaks them.</summary>
    Public Function GctlControllaOutNotEqual() As Boolean
        Return ControllaValori(Me)
    End Function

    Private Function ControllaValori(ByVal ctlPadre As Control) As Boolean
        For Each c As Control In ctlPadre.Controls
            Dim strErr As String = ""
            If TypeOf c Is CLN__STD.SOLNONEXTextBoxStr Then
                If Not CType(c, CLN__STD.SOLNONEXTextBoxStr).bVuotoOk AndAlso c.Text.Trim = "" Then strErr = "deve essere compilato"
            ElseIf TypeOf c Is CLN__STD.SOLNONEXTextBoxNum Then
                With CType(c, CLN__STD.SOLNONEXTextBoxNum)
                    If (.dMin <> 0 OrElse .dMax <> 0) AndAlso (.TextDec < .dMin OrElse .TextDec > .dMax) Then strErr = "deve essere compreso tra " & .dMin & " e " & .dMax
                End With
            ElseIf TypeOf c Is CLN__STD.SOLNONEXTextBoxData Then
                With CType(c, CLN__STD.SOLNONEXTextBoxData)
                    If c.Text.Trim = "" Then
                        If Not .bVuotoOk Then strErr = "deve essere compilato"
                    ElseIf .TextData < .dtMin OrElse .TextData > .dtMax Then
                        strErr = "deve essere compreso tra " & .dtMin.ToString("dd/MM/yyyy") & " e " & .dtMax.ToString("dd/MM/yyyy")
                    End If
                End With
            End If
            If strErr <> "" Then
                oApp.MsgBoxErr(oApp.Tr(Me, 0, "Il campo |" & CType(c, CLN__STD.NTSTextBox).strTitolo & "| " & strErr & "."))
                Return False
            End If
            If Not ControllaValori(c) Then Return False
        Next
        Return True
    End Function

    ''' <summary>Opens the zoom of the focused control (F5).</summary>
    Public Sub NTSCallStandardZoom()
        Dim ctl As Control = Me.ActiveControl
        While TypeOf ctl Is ContainerControl AndAlso CType(ctl, ContainerControl).ActiveControl IsNot Nothing
            ctl = CType(ctl, ContainerControl).ActiveControl
        End While
        If ctl Is Nothing Then Return
        Dim mi As Reflection.MethodInfo = ctl.GetType.GetMethod("NTSZoom", Type.EmptyTypes)
        If mi IsNot Nothing Then mi.Invoke(ctl, Nothing)
    End Sub

    ''' <summary>The innermost control of frm that has the focus, Nothing when none.</summary>
    Public Function NTSFindControlFocused(ByVal frm As ContainerControl) As Control
        Dim ctl As Control = frm.ActiveControl
        While TypeOf ctl Is ContainerControl AndAlso CType(ctl, ContainerControl).ActiveControl IsNot Nothing
            ctl = CType(ctl, ContainerControl).ActiveControl
        End While
        Return ctl
    End Function

    Public Sub NTSScriptExec(ByVal strNome As String, ByVal frm As Object, Optional ByVal oArgs As Object = Nothing)
        ' the stand-in runs no scripts
    End Sub

    Public Sub SOLNONEXScriptExec(ByVal strNome As String, ByVal frm As Object, Optional ByVal oArgs As Object = Nothing)
        NTSScriptExec(strNome, frm, oArgs)
    End Sub

    ''' <summary>BeginInit (bFine False, at the start of InitControls) or EndInit (bFine True, at its
    ''' end) on every control of the form that supports it.</summary>
    Public Sub InitControlsBeginEndInit(ByVal ctlPadre As Control, ByVal bFine As Boolean)
        For Each c As Control In ctlPadre.Controls
            If TypeOf c Is ComponentModel.ISupportInitialize Then
                If bFine Then CType(c, ComponentModel.ISupportInitialize).EndInit() Else CType(c, ComponentModel.ISupportInitialize).BeginInit()
            End If
            InitControlsBeginEndInit(c, bFine)
        Next
    End Sub

    '-------------------------------------------------------------------------------------------
    ' data binding by NTSDbField ("table.column")
    '-------------------------------------------------------------------------------------------
    Private Shared Function CampiDb(ByVal ctlPadre As Control, ByVal l As List(Of Control)) As List(Of Control)
        For Each c As Control In ctlPadre.Controls
            Dim p As Reflection.PropertyInfo = c.GetType.GetProperty("NTSDbField")
            If p IsNot Nothing AndAlso CLN__STD.NTSCStr(p.GetValue(c, Nothing)) <> "" Then l.Add(c)
            CampiDb(c, l)
        Next
        Return l
    End Function

    ''' <summary>Binds to bs each control whose NTSDbField ("table.column") names a column of the
    ''' source's table; they show the row's value again when a column changes or the row is restored.</summary>
    Public Sub NTSFormAddDataBinding(ByVal bs As BindingSource, ByVal frm As Control)
        Dim dv As DataView = TryCast(bs.List, DataView)
        If dv IsNot Nothing Then
            RemoveHandler dv.Table.ColumnChanged, AddressOf ColonnaCambiata
            AddHandler dv.Table.ColumnChanged, AddressOf ColonnaCambiata
            RemoveHandler dv.Table.RowChanged, AddressOf RigaCambiata
            AddHandler dv.Table.RowChanged, AddressOf RigaCambiata
        End If
        For Each c As Control In CampiDb(frm, New List(Of Control))
            Dim strCampo As String = CStr(CObj(c).NTSDbField)
            Dim strTab As String = ""
            If strCampo.Contains(".") Then
                strTab = strCampo.Substring(0, strCampo.IndexOf("."c))
                strCampo = strCampo.Substring(strCampo.IndexOf("."c) + 1)
            End If
            If dv IsNot Nothing Then
                If strTab <> "" AndAlso Not String.Equals(strTab, dv.Table.TableName, StringComparison.OrdinalIgnoreCase) Then Continue For
                If Not dv.Table.Columns.Contains(strCampo) Then Continue For
            End If
            If c.GetType.GetMethod("NTSAddDataBinding") IsNot Nothing Then CObj(c).NTSAddDataBinding(bs, strCampo)
            For Each b As Binding In c.DataBindings
                If dicTesto.ContainsKey(b) Then Continue For
                dicTesto(b) = c.Text
                AddHandler b.BindingComplete, Sub(s, e) dicTesto(e.Binding) = e.Binding.Control.Text
            Next
        Next
    End Sub

    Private Sub ColonnaCambiata(ByVal sender As Object, ByVal e As DataColumnChangeEventArgs)
        MostraValori(e.Row, e.Column.ColumnName)
    End Sub

    Private Sub RigaCambiata(ByVal sender As Object, ByVal e As DataRowChangeEventArgs)
        If e.Action = DataRowAction.Rollback Then MostraValori(e.Row, "")
    End Sub

    ''' <summary>The controls bound to column strCampo (to any column when "") of row dr, where it is
    ''' their current row, show its value again.</summary>
    Private Sub MostraValori(ByVal dr As DataRow, ByVal strCampo As String)
        For Each c As Control In CampiDb(Me, New List(Of Control))
            For Each b As Binding In c.DataBindings
                Dim bs As BindingSource = TryCast(b.DataSource, BindingSource)
                If bs Is Nothing OrElse Not TypeOf bs.Current Is DataRowView OrElse CType(bs.Current, DataRowView).Row IsNot dr Then Continue For
                If strCampo = "" OrElse String.Equals(b.BindingMemberInfo.BindingField, strCampo, StringComparison.OrdinalIgnoreCase) Then b.ReadValue()
            Next
        Next
    End Sub

    ''' <summary>Removes the data bindings of every control of the form.</summary>
    Public Sub NTSFormClearDataBinding(ByVal frm As Control)
        For Each c As Control In CampiDb(frm, New List(Of Control))
            c.DataBindings.Clear()
        Next
    End Sub

    '-------------------------------------------------------------------------------------------
    ' other forms and programs
    '-------------------------------------------------------------------------------------------
    ''' <summary>Creates the form strNome (or its customisation) to be shown modal by the caller.</summary>
    Public Function NTSNewFormModal(ByVal strNome As String) As Object
        Return HostLoader.CreaOggetto(strNome)
    End Function

    Public Sub NTSProcessStart(ByVal strProgramma As String, Optional ByVal strArgomenti As String = "")
        Process.Start(strProgramma, strArgomenti)
    End Sub

    Public Sub SOLNONEXProcessStart(ByVal strProgramma As String, Optional ByVal strArgomenti As String = "")
        NTSProcessStart(strProgramma, strArgomenti)
    End Sub

    '-------------------------------------------------------------------------------------------
    ' reports
    '-------------------------------------------------------------------------------------------
    ''' <summary>The report's stored selection formula joined with the form's selection.</summary>
    Public Function CrpeResolveFormula(ByVal frm As Object, ByVal strFormula As String, ByVal strSelezione As String) As String
        strFormula = CLN__STD.NTSCStr(strFormula).Trim
        strSelezione = CLN__STD.NTSCStr(strSelezione).Trim
        If strFormula = "" Then Return strSelezione
        If strSelezione = "" Then Return strFormula
        Return "(" & strFormula & ") AND (" & strSelezione & ")"
    End Function
End Class
