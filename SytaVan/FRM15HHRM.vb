' Maintains the records of the TABHHRM table, called "registro MAF" in the form's messages,
' through an entity object created at runtime. Init must run before the form is shown: it stores
' menu, application and company, builds the designer controls and creates and initialises the
' entity. On Load the entity fills dsHhrm, and dcHhrm binds its TABHHRM table to the edit
' controls. The navigation, new, zoom and print handlers and FormClosing go through Salva first,
' so pending edits are confirmed, discarded or block the action. SetStato switches between
' browsing an existing record (1) and entering a new one (2), and nEditMode keeps that state for
' the zoom handlers.
Imports System.ComponentModel
Imports DevExpress.Utils.Menu
Imports DevExpress.XtraEditors

Public Class FRM15HHRM
    Inherits FRM__CHIL

    ''' <summary>
    ''' Backing values for the read-only Moduli properties below; this class only initialises them
    ''' and never changes them afterwards.
    ''' </summary>
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    ' Dichiarazione variabili esterne
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Entity created in Init; it loads, adds, restores and saves the rows of dsHhrm and reports
    ''' whether the current record has changed.
    ''' </summary>
    Public oCleHhrm As CLE15HHRM
    Public dsHhrm As DataSet
    ''' <summary>
    ''' BindingSource over the TABHHRM table; its Position is the record shown in the controls and
    ''' the one that delete and restore act on.
    ''' </summary>
    Public dcHhrm As New BindingSource
    ''' <summary>
    ''' Last value passed to SetStato: 1 while browsing existing records, 2 while entering a new
    ''' one.
    ''' </summary>
    Public nEditMode As Integer

    Public ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property

    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property

    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property

    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' Run from Load, after Init has built the controls; the BeginEndInit calls bracket all setup
    ''' so the controls are not refreshed one change at a time.
    ''' </summary>
    Public Overridable Sub InitControls()
        InitControlsBeginEndInit(Me, False)
        Try
            'Assegna le immagini dei menu del ToolBar 
            Try
                Me.tlbNuovo.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\new.png")
                Me.tlbSalva.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\save.png")
                Me.tlbCancella.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\delete.png")
                Me.tlbRipristina.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\restore.png")
                Me.tlbZoom.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\zoom.png")
                Me.tlbPrimo.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\movefirst.png")
                Me.tlbPrecedente.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\moveprevious.png")
                Me.tlbSuccessivo.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\movenext.png")
                Me.tlbUltimo.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\movelast.png")
                Me.tlbStampa.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\print.png")
                Me.tlbStampavideo.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\prnscreen.png")
                Me.tlbGuida.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\help.png")
                Me.tlbEsci.Glyph = System.Drawing.Image.FromFile(Me.oApp.ChildImageDir & "\exit.png")
            Catch exc As Exception
            End Try

            'Assegna Tooltip del GestCtrl ai bottoni del ToolBar 
            Me.tlbMain.NTSSetToolTip()

            ' Sets the label, format and allowed range of each field: codes 0–9999, warehouse
            ' 1–9999, progressive up to 8 digits and the date between 1900 and 2099.
            Me.edTb_codhhrm.NTSSetParam(Me.oMenu, "Codice registro MAF", "0", 4, 0, 9999)
            Me.edTb_deshhrm.NTSSetParam(Me.oMenu, "Descrizione registro MAF", 30, False)
            Me.edTb_codmaga.NTSSetParam(Me.oMenu, "Codice magazzino", "0", 4, 1, 9999)
            Me.edTb_progreg.NTSSetParam(Me.oMenu, "Progressivo registro", "0", 8, 0, 99999999)
            Me.edTb_progdata.NTSSetParam(Me.oMenu, "Ultima data stampa definitiva", True, "D", NTSCDate("01/01/1900"), NTSCDate("31/12/2099"))

            ' The description field carries the record-selection zoom (ZOOMTABHHRM). The code
            ' field gets no zoom. The warehouse field uses the warehouse zoom.
            Me.edTb_deshhrm.NTSForzaVisZoom = True
            Me.edTb_codhhrm.NTSSetParamZoom("")
            Me.edTb_deshhrm.NTSSetParamZoom("ZOOMTABHHRM")
            Me.edTb_codmaga.NTSSetParamZoom("ZOOMTABMAGA")

            Me.edTb_codhhrm.NTSSetRichiesto()
            Me.edTb_codmaga.NTSSetRichiesto()
            Me.edTb_deshhrm.NTSSetRichiesto()

            ' Runs the form script after the built-in setup, so a script can override any of the
            ' settings above.
            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

    ''' <summary>
    ''' Returns False if the entity cannot be created or initialised, and the form should then not
    ''' be shown. An empty Ditta falls back to the application's current company.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        Me.oMenu = Menu
        Me.oApp = oMenu.App
        oCallParams = Param

        'Assegna Ditta
        If Ditta <> "" Then
            Me.DittaCorrente = Ditta
        Else
            Me.DittaCorrente = Me.oApp.Ditta
        End If

        Me.GctlTipoDoc = ""

        ' The designer controls are built here rather than in a constructor, so Init must be
        ' called before Load. MinimumSize then captures the designed size.
        Me.InitializeComponent()

        Me.MinimumSize = Me.Size

        ' Istanzio la Entity
        Dim cErr As String = ""
        Dim oCleEntity As Object = Nothing
        ' Loads the entity by name from the server and network directories; on failure cErr holds
        ' the reason and is shown between pipes.
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHRM", "BE15HHRM", oCleEntity, cErr, False, "", "") Then
            oApp.MsgBoxErr(Me.oApp.Tr(Me, 128049428564715938, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & cErr & "|"))
            Return False
        End If
        Me.oCleHhrm = CType(oCleEntity, CLE15HHRM)
        ' The event handler is attached before the entity's Init, so events raised while it
        ' initialises already reach the form.
        AddHandler oCleHhrm.RemoteEvent, AddressOf Me.GestisciEventiEntity
        If Not Me.oCleHhrm.Init(Me.oApp, Me.NTSScript, Me.oMenu.oCleComm, "TABHHRM", False, "", "") Then
            Return False
        End If

        Return True
    End Function

    Public Overridable Sub FRM15HHRM_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitControls()

            ' If the entity cannot open the data, the form closes itself.
            If Me.oCleHhrm.Apri(DittaCorrente, Me.dsHhrm) Then
                dcHhrm.DataSource = Me.dsHhrm.Tables("TABHHRM")
                ' Accepting the loaded rows keeps them from counting as pending changes in later
                ' Salva calls.
                Me.dsHhrm.AcceptChanges()

                ' An empty table starts directly on a new record (state 2); otherwise the form
                ' browses existing rows (state 1).
                If Not Me.dsHhrm.Tables("TABHHRM").Rows.Count > 0 Then
                    Me.tlbNuovo_ItemClick(Nothing, Nothing)
                Else
                    SetStato(1)
                End If

                ' Binding happens after any new row has been added, so the controls attach to the
                ' final list.
                Bindcontrols()
                Me.GctlSetRoules()

                If Not Me.oCallParams Is Nothing Then
                    ' A parameter starting with "NUOV;" asks for a new record. No second one is
                    ' added when the only row is already the blank row created just above.
                    If Microsoft.VisualBasic.Left(oCallParams.strParam, 5) = "NUOV;" Then
                        If Me.dsHhrm.Tables("TABHHRM").Rows.Count = 1 And Me.dsHhrm.Tables("TABHHRM").Rows(0).RowState = DataRowState.Added Then
                        Else
                            Me.tlbNuovo_ItemClick(Me, Nothing)
                        End If
                    Else
                        ' Otherwise everything from the sixth character is taken as a record code,
                        ' e.g. "ABCD;12" gives "12". The form moves to the first row whose code
                        ' text matches exactly, and stays on the current row if none matches.
                        If Mid$(Me.oCallParams.strParam, 6) <> "" Then
                            Dim i As Integer
                            For i = 0 To Me.dcHhrm.List.Count - 1
                                If CType(dcHhrm.Item(i), System.Data.DataRowView)("tb_codhhrm").ToString = Mid$(Me.oCallParams.strParam, 6) Then
                                    Me.dcHhrm.Position = i
                                    Exit For
                                End If
                            Next
                        End If
                    End If
                End If

            Else
                Me.Close()
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15HHRM_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' If Salva returns False (failed checks, Cancel or a failed save), closing is
            ' cancelled and the form stays open with its edits.
            If Not Salva() Then
                e.Cancel = True
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15HHRM_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Errors while disposing are ignored, because the form is already closed.
        Try
            Me.dcHhrm.Dispose()
            If Not Me.dsHhrm Is Nothing Then
                Me.dsHhrm.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ' Gestione Toolbar
    Public Overridable Sub tlbPrimo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbPrimo.ItemClick
        Try
            ' Every navigation button moves only after pending changes have been saved or
            ' discarded.
            If Salva() Then
                Me.dcHhrm.MoveFirst()
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbPrecedente_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbPrecedente.ItemClick
        Try
            If Salva() Then
                Me.dcHhrm.MovePrevious()
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbSuccessivo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSuccessivo.ItemClick
        Try
            If Salva() Then
                Me.dcHhrm.MoveNext()
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbUltimo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbUltimo.ItemClick
        Try
            If Salva() Then
                Me.dcHhrm.MoveLast()
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            ' Salva runs first so an unsaved record is not lost. MoveLast then shows the last row
            ' of the list, which is where the new row has to be for the controls to show it.
            If Me.Salva() Then
                Me.oCleHhrm.Nuovo()
                dcHhrm.MoveLast()
                ' State 2 unlocks the key fields. Default values are applied after the state
                ' change, so they land on the new row.
                Me.SetStato(2)
                Me.GctlApplicaDefaultValue(False)
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            Salva()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            If System.Windows.Forms.DialogResult.Yes = Me.oApp.MsgBoxInfoYesNo_DefYes(Me.oApp.Tr(Me, 128165218228725093, "Cancellare il registro MAF?")) Then
                ' When the only row is being deleted, bindings are cleared first, so the controls
                ' are not left bound to an empty list.
                If Me.dsHhrm.Tables("TABHHRM").Rows.Count = 1 Then
                    Me.NTSFormClearDataBinding(Me)
                End If
                Me.dcHhrm.RemoveAt(Me.dcHhrm.Position)
                ' Salva(True) writes the deletion. If rows remain, the form goes back to browsing;
                ' if the table is now empty, a blank new record is created and bound in state 2.
                If Me.oCleHhrm.Salva(True) Then
                    If Me.dsHhrm.Tables("TABHHRM").Rows.Count > 0 Then
                        Me.SetStato(1)
                    Else
                        Me.tlbNuovo_ItemClick(Nothing, Nothing)
                        Bindcontrols()
                        Me.SetStato(2)
                    End If
                Else
                    ' If the deletion cannot be saved, the current item is refreshed and the
                    ' controls are bound again.
                    Me.dcHhrm.ResetItem(Me.dcHhrm.Position)
                    Bindcontrols()
                End If
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            Dim result As DialogResult

            ' A Nothing sender means the call came from code, such as the No answer in Salva, so
            ' no confirmation is asked.
            If sender Is Nothing Then
                result = System.Windows.Forms.DialogResult.Yes
            Else
                result = Me.oApp.MsgBoxInfoYesNo_DefYes(Me.oApp.Tr(Me, 128161218583109093, "Ripristinare le modifiche apportate al registro MAF?"))
            End If

            If System.Windows.Forms.DialogResult.Yes = result Then
                If Me.dsHhrm.Tables("TABHHRM").Rows.Count = 1 Then
                    Me.NTSFormClearDataBinding(Me)
                End If
                ' The entity restores the data using the current position and the BindingSource
                ' filter. Controls are then bound again, or a new record is started if no rows are
                ' left.
                Me.oCleHhrm.Ripristina(Me.dcHhrm.Position, Me.dcHhrm.Filter)
                If Me.dsHhrm.Tables("TABHHRM").Rows.Count > 0 Then
                    Bindcontrols()
                    Me.SetStato(1)
                Else
                    Me.tlbNuovo_ItemClick(Nothing, Nothing)
                    Bindcontrols()
                    Me.SetStato(2)
                End If
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Try
            ' With the focus on the description, zoom selects another record. Pending edits are
            ' first pushed from the active control, and the zoom is refused while the record has
            ' unsaved changes.
            If edTb_deshhrm.Focused Then
                Dim CLDP As New CLE__CLDP

                ValidaLastControl()
                If Me.oCleHhrm.RecordIsChanged Then
                    Me.oApp.MsgBoxErr(Me.oApp.Tr(Me, 128167130727999428, "Salvare o ripristinare le modifiche prima di selezionare un nuovo registro MAF"))
                    Exit Sub
                Else
                    Me.NTSZOOM.strIn = Me.edTb_codhhrm.Text
                    Me.NTSZOOM.ZoomStrIn("ZOOMTABHHRM", Me.DittaCorrente, CLDP)
                    ' A different code returned by the zoom moves the form to the matching row and
                    ' skips the standard zoom. Any other focus goes straight to the standard zoom.
                    If Me.NTSZOOM.strIn <> Me.edTb_codhhrm.Text Then
                        Dim i As Integer
                        For i = 0 To Me.dcHhrm.List.Count - 1
                            If CType(dcHhrm.Item(i), System.Data.DataRowView)("tb_codhhrm").ToString = Me.NTSZOOM.strIn Then
                                Me.dcHhrm.Position = i
                                Exit Sub
                            End If
                        Next
                    End If
                End If
            End If

            '@@NTS_STANDARDZOOM
            Me.NTSCallStandardZoom()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            Stampa(1)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampavideo.ItemClick
        Try
            Stampa(0)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        Try
            SendKeys.SendWait("{F1}")
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            MyBase.Close()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Zoom is switched off whenever the focus leaves either zoomable field, and switched on again
    ''' by their Enter handlers.
    ''' </summary>
    Public Overridable Sub edTb_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles edTb_deshhrm.Leave, edTb_codmaga.Leave
        Me.tlbZoom.Enabled = False
    End Sub

    Public Overridable Sub edTb_deshhrm_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles edTb_deshhrm.Enter
        ' The description zoom picks records, so it is only enabled while browsing (state 1) and
        ' not while a new record is being entered.
        If Me.nEditMode = 1 Then
            Me.tlbZoom.Enabled = True
        End If
    End Sub

    Public Overridable Sub edTb_codmaga_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles edTb_codmaga.Enter
        Me.tlbZoom.Enabled = True
    End Sub

    ''' <summary>
    ''' Clears all bindings and maps each control to its column before binding them to dcHhrm. The
    ''' delete and restore handlers rely on this to rebind after clearing.
    ''' </summary>
    Public Overridable Sub Bindcontrols()
        Try
            Me.NTSFormClearDataBinding(Me)

            Me.edTb_codhhrm.NTSDbField = "tabhhrm.tb_codhhrm"
            Me.edTb_deshhrm.NTSDbField = "tabhhrm.tb_deshhrm"
            Me.lbXx_codmaga.NTSDbField = "tabhhrm.xx_codmaga"
            Me.edTb_progreg.NTSDbField = "tabhhrm.tb_progreg"
            Me.edTb_progdata.NTSDbField = "tabhhrm.tb_progdata"
            edTb_codmaga.NTSDbField = "tabhhrm.tb_codmaga"

            Me.NTSFormAddDataBinding(Me.dcHhrm, Me)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when nothing changed, when the record was saved, or when the user chose No and
    ''' the changes were restored. Returns False on failed checks, Cancel, a failed save or an
    ''' exception. Callers go ahead only on True.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        Try
            Me.ValidaLastControl()
            If Me.oCleHhrm.RecordIsChanged Then
                ' Form-level checks run first and the entity's pre-save test second; either one
                ' can stop the save before the user is asked.
                If Not Me.GctlControllaOutNotEqual() Then
                    Return False
                End If

                If Not Me.oCleHhrm.TestPreSalva() Then
                    Return False
                End If

                Select Case Me.oApp.MsgBoxInfoYesNo_DefYes(Me.oApp.Tr(Me, 128167832379161693, "Salvo il registro MAF?"))
                    Case System.Windows.Forms.DialogResult.Cancel
                        Return False
                    Case System.Windows.Forms.DialogResult.Yes
                        If Me.oCleHhrm.Salva(False) = False Then
                            Return False
                        End If
                        Me.SetStato(1)
                    Case System.Windows.Forms.DialogResult.No
                        ' Answering No discards the edits without another prompt, because the
                        ' restore handler gets a Nothing sender.
                        Me.tlbRipristina_ItemClick(Nothing, Nothing)
                End Select
            End If
            Return True
        Catch ex As Exception
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' State 1 locks the key fields (code and warehouse), focuses the description and forces its
    ''' zoom button. Any other value unlocks the keys and focuses the code.
    ''' </summary>
    Public Overridable Sub SetStato(ByVal nSetStato As Integer)
        Try
            Me.nEditMode = nSetStato
            If nSetStato = 1 Then
                Me.edTb_codhhrm.Enabled = False
                Me.edTb_codmaga.Enabled = False
                Me.edTb_deshhrm.NTSForzaVisZoom = True
                Me.edTb_deshhrm.Focus()
            Else
                Me.edTb_codhhrm.Enabled = True
                Me.edTb_codmaga.Enabled = True
                Me.edTb_codhhrm.Focus()
                Me.edTb_deshhrm.NTSForzaVisZoom = False
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' nDestin is passed straight to ReportPEInit; the print button passes 1 and the screen-print
    ''' button passes 0. Pending changes are resolved first, so the report reads saved data.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        Dim v As Object
        Dim nret As Integer = 0
        Dim cParam As String = ""
        Try

            If Not Me.Salva() Then
                Exit Sub
            End If

            cParam = ""
            v = oMenu.ReportPEInit(Me.oApp.Ditta, Me, "BN15HHRM", "Reports1", " ", 0, nDestin, "BS15HHRM.RPT", False, "REGISTRI MAF", False)

            ' A Nothing result from the report setup means there is nothing to print.
            If v Is Nothing Then Exit Sub

            Dim i As Integer
            ' Each column of the returned two-dimensional array describes one report: element 0 is
            ' its handle and element 2 its selection formula. The formula is resolved against the
            ' form and set before that report runs.
            For i = LBound(v, 2) To UBound(v, 2)
                nret = oMenu.PESetSelectionFormula(NTSCInt(CType(v, Array).GetValue(0, i)), CrpeResolveFormula(Me, CStr(CType(v, Array).GetValue(2, i)), cParam))
                nret = oMenu.ReportPEVai(NTSCInt(CType(v, Array).GetValue(0, i)))
            Next

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

End Class
