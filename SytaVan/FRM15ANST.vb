' Collects the settings for a print run: a print type, a selection code, a range of conferente
' codes and a grape code. Init stores the menu, application and company, then builds the designer
' controls. When the form loads, it fills the two combos, then applies rules and default values.
' Leaving a code field shows its description through oCleAnco, if that is set. OK and Cancel
' record the outcome in bOk, then close the form.
Imports SytaVan.CLN__STD
Public Class FRM15ANST
    Inherits FRM__CHIL
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Only cmdOk sets this to True and only cmdAnnulla sets it to False, so closing the form any
    ''' other way leaves its earlier value.
    ''' </summary>
    Public bOk As Boolean
    ''' <summary>
    ''' This file never assigns it; while it is Nothing, the Validated handlers skip every
    ''' description lookup.
    ''' </summary>
    Public oCleAnco As CLE15ANCO
    Public Function Init(ByRef Menu As CLE__MENU, _
                                     ByRef Param As CLE__CLDP, _
  Optional ByVal Ditta As String = "", _
  Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        ' An empty Ditta falls back to the application's current company, so callers pass a value
        ' only to override it.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        GctlTipoDoc = "" 'Codice principale
        InitializeComponent()
        ' Set after InitializeComponent so the designed size becomes the floor: the form can be
        ' enlarged but not shrunk below its layout.
        Me.MinimumSize = Me.Size
        Return True
    End Function

    Public Overridable Sub InitControls()
        Dim o As Control = Me
        Dim dtTipoStampa, dtCodSelez As DataTable
        Dim tmp
        ' Paired with the True call after the Try block, which runs even when setup throws,
        ' because GestErr handles the exception.
        InitControlsBeginEndInit(o, False)
        Try
            dtTipoStampa = New DataTable
            dtCodSelez = New DataTable
            dtTipoStampa.Columns.Add("cod", GetType(String))
            dtTipoStampa.Columns.Add("val", GetType(String))
            dtTipoStampa.Rows.Add(New Object() {"1", "Lista fornitori qualificati"})
            dtTipoStampa.Rows.Add(New Object() {"2", "Anagrafica completa"})
            dtTipoStampa.Rows.Add(New Object() {"3", "Etichette"})
            dtTipoStampa.Rows.Add(New Object() {"4", "Riepilogo Uve"})
            dtTipoStampa.Rows.Add(New Object() {"5", "Riepilogo Uve totale"})
            dtTipoStampa.Rows.Add(New Object() {"6", "Riepilogo conferenti per uva"})
            dtTipoStampa.AcceptChanges()
            ' Each combo binds to a two-column table: ValueMember "cod" is the value read back and
            ' DisplayMember "val" is the text shown, so choosing "Anagrafica completa" gives the
            ' value "2".
            cbTipoStampa.DataSource = dtTipoStampa
            cbTipoStampa.ValueMember = "cod"
            cbTipoStampa.DisplayMember = "val"

            dtCodSelez.Columns.Add("cod", GetType(String))
            dtCodSelez.Columns.Add("val", GetType(String))
            dtCodSelez.Rows.Add(New Object() {"CONF", "CONFERENTE"})
            dtCodSelez.Rows.Add(New Object() {"SOSP", "SOSPESO"})
            dtCodSelez.Rows.Add(New Object() {"DIM", "DIMESSO"})
            dtCodSelez.Rows.Add(New Object() {"TRASF", "TRASFERITO"})
            dtCodSelez.Rows.Add(New Object() {"COSO", "CONF./SOSPESO"})
            ' With the same binding, choosing "Tutti" yields the value "XXXX", not the text shown.
            dtCodSelez.Rows.Add(New Object() {"XXXX", "Tutti"})
            dtCodSelez.AcceptChanges()
            cbCodSelez.DataSource = dtCodSelez
            cbCodSelez.ValueMember = "cod"
            cbCodSelez.DisplayMember = "val"

            ' Both ends of the conferente range use the same lookup parameters, so their codes
            ' come from the same source.
            edDaConferente.NTSSetParamTabe(oMenu, "Codice conferente", 5)
            edAConferente.NTSSetParamTabe(oMenu, "Codice conferente", 5)
            edCodUva.NTSSetParamTabe(oMenu, "Codice uva", 1, True)
            cbTipoStampa.NTSSetParam(oApp.Tr(Me, 128230023057624077, "Tipo di stampa"))
            cbCodSelez.NTSSetParam(oApp.Tr(Me, 128230023057624073, "Codice di selezione"))
            ' Runs after both combos are bound, so a script can see and change the filled lists.
            NTSScriptExec("InitControls", Me, tmp)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
        InitControlsBeginEndInit(o, True)
    End Sub

    Public Overridable Sub FRM15ANST_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            ' The controls are set up before the rules and default values are applied, so both act
            ' on filled combos.
            InitControls()
            GctlSetRoules()
            GctlApplicaDefaultValue(False)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15ANST_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Dim o As Control = Nothing
        Try
            ' Only a bare F5 opens the zoom; marking the key handled stops it from being processed
            ' further.
            If e.KeyCode = Keys.F5 And (e.Control = False) And (e.Alt = False) And (e.Shift = False) Then Zoom() : e.Handled = True
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub Zoom()
        Dim c As Control
        Dim o As Control = Nothing
        Dim tmp As New CLE__CLDP
        Try
            c = NTSFindControlFocused(Me)
            ' With no focused control there is nothing to zoom on, so it returns quietly.
            If c Is Nothing Then Exit Sub
            ' Focus goes back to the control that was active before the zoom.
            NTSCallStandardZoom() : c.Focus()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub cmdOk_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOk.Click
        Try
            bOk = True
            Me.Close()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub cmdAnnulla_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAnnulla.Click
        Try
            bOk = False
            Me.Close()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub edAConferente_ValidatedAndChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edAConferente.Validated
        Try
            If Not oCleAnco Is Nothing Then
                ' The typed code is converted with NTSCInt before the lookup; the description goes
                ' into the read-only companion field.
                edXx_AConferente.Text = oCleAnco.ValConferente(NTSCInt(edAConferente.Text))
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub edDaConferente_ValidatedAndChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edDaConferente.Validated
        Try
            If Not oCleAnco Is Nothing Then
                edXx_DaConferente.Text = oCleAnco.ValConferente(NTSCInt(edDaConferente.Text))
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub edCodUva_ValidatedAndChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edCodUva.Validated
        Try
            If Not oCleAnco Is Nothing Then
                ' The code is uppercased and written back before the lookup, so the field and the
                ' lookup use the same form of the code.
                edCodUva.Text = edCodUva.Text.ToUpper
                edXx_Coduva.Text = oCleAnco.ValCoduva(edCodUva.Text)
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
End Class
