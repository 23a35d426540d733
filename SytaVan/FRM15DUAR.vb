' Lets the user pick an article code, loads the DUPARTICO rows for it from an entity object into a
' grid, and lets them fill in new values beside the read-only current ones before running Elabora.
' Init must run first: it sets oApp, creates oCleTabe and wires its RemoteEvent, and Load and
' every toolbar action depend on them. Data flows from oCleTabe.ApriTabella into dsTabe, then
' through the dcTabe BindingSource into grTabe; saves, restores and Elabora all go back through
' oCleTabe. Closing, exiting and leaving an edited row all pass through Salva, so a cancelled or
' failed save keeps the user where they are.
Imports DevExpress.XtraEditors.Repository
Imports SytaVan.CLN__STD
Imports DevExpress.XtraEditors
Imports DevExpress.XtraBars
Imports DevExpress.XtraGrid.Views.Grid
Imports DevExpress.XtraGrid.Views.Base
Imports DevExpress.Utils

Public Class FRM15DUAR
    Inherits FRM__CHIL

#Region " Dichiarazioni "
    ''' <summary>
    ''' Entity created in Init through NTSIstanziaDll; every load, save, restore, delete and Elabora
    ''' call goes through it.
    ''' </summary>
    Public oCleTabe As CLE15DUAR
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Handed to oCleTabe.ApriTabella and read afterwards, so each reload replaces what the grid
    ''' shows through dcTabe.
    ''' </summary>
    Public dsTabe As DataSet
    ''' <summary>
    ''' Sits between dsTabe's DUPARTICO table and grTabe; its Position and Filter are what
    ''' Ripristina uses to find the row to restore.
    ''' </summary>
    Public dcTabe As New BindingSource
    ''' <summary>
    ''' Exposed only through the read-only properties below; nothing in this class assigns any of
    ''' these six fields after their initializers.
    ''' </summary>
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    Public ReadOnly Property Moduli() As Integer
        Get
            Moduli = Moduli_P
        End Get
    End Property
    Public ReadOnly Property ModuliExt() As Integer
        Get
            ModuliExt = ModuliExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliSup() As Integer
        Get
            ModuliSup = ModuliSup_P
        End Get
    End Property
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            ModuliSupExt = ModuliSupExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            ModuliPtn = ModuliPtn_P
        End Get
    End Property
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            ModuliPtnExt = ModuliPtnExt_P
        End Get
    End Property
#End Region

#Region " Inizializzazione maschera "
    ''' <summary>
    ''' Returns True only when the entity is created and its own Init succeeds; if oCleTabe.Init
    ''' returns False no Return is reached, so the function yields the Boolean default False.
    ''' </summary>
    Public Overloads Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        ' An empty Ditta argument means the form works on the application's current company value.
        If Ditta <> "" Then
            Me.DittaCorrente = Ditta
        Else
            Me.DittaCorrente = oApp.Ditta
        End If
        Me.GctlTipoDoc = ""
        Me.InitializeComponent()
        ' Set after InitializeComponent so the designed size becomes the smallest size the user
        ' can shrink the form to.
        Me.MinimumSize = Me.Size
        Dim ErrStr As String = ""
        Dim oIst As Object = Nothing
        If NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15DUAR", "BE15DUAR", oIst, ErrStr) = False Then
            ' The entity error text is wrapped between pipe characters so an empty or whitespace
            ' ErrStr stays visible in the message.
            oApp.MsgBoxErr(oApp.Tr(Me, 127791222114375000, "ERRORE in fase di creazione Entity:" + ControlChars.CrLf + "|" + ErrStr + "|"))
            Return False
        Else
            Me.oCleTabe = oIst
            ' The handler is attached before oCleTabe.Init so any event the entity raises during
            ' its own initialization is already routed to GestisciEventiEntity.
            AddHandler oCleTabe.RemoteEvent, AddressOf GestisciEventiEntity
            If oCleTabe.Init(oApp, Me.oScript, Me.oMenu.oCleComm, "", False) Then
                Return True
            End If
        End If
    End Function

    ''' <summary>
    ''' Sets toolbar images, editor parameters and grid column behaviour, then hands the form to the
    ''' InitControls script so it can override any of these defaults.
    ''' </summary>
    Public Overridable Sub InitControls()
        Try

            ' Image loading has its own Try with an empty Catch, so a missing image file does not
            ' stop the editor and column setup below.
            Try
                tlbNuovo.GlyphPath = oApp.ChildImageDir + "\new.png"
                tlbElabora.GlyphPath = oApp.ChildImageDir + "\elabora.png"
                tlbSalva.GlyphPath = oApp.ChildImageDir + "\save.png"
                tlbCancella.GlyphPath = oApp.ChildImageDir + "\delete.png"
                tlbRipristina.GlyphPath = oApp.ChildImageDir + "\restore.png"
                tlbZoom.GlyphPath = oApp.ChildImageDir + "\zoom.png"
                tlbStrumenti.GlyphPath = oApp.ChildImageDir + "\options.png"
                tlbStampa.GlyphPath = oApp.ChildImageDir + "\print.png"
                tlbStampaVideo.GlyphPath = oApp.ChildImageDir + "\prnscreen.png"
                tlbStampa2.GlyphPath = oApp.ChildImageDir + "\print.png"
                tlbStampaVideo2.GlyphPath = oApp.ChildImageDir + "\prnscreen.png"
                tlbGuida.GlyphPath = oApp.ChildImageDir + "\help.png"
                tlbEsci.GlyphPath = oApp.ChildImageDir + "\exit.png"
            Catch excOut As Exception
            End Try

            tlbMain.NTSSetToolTip()

            edCodart.NTSSetParamTabe(oMenu, "Articolo", 1, True)
            grvTabe.NTSSetParam(oMenu, oApp.Tr(Me, 128649229122550111, "Griglia duplicazione articoli"))
            ' With insert off, the NUOV; branch in Load only moves to a new row if the
            ' InitControls script turns insertion back on.
            grvTabe.NTSAllowDelete = False
            grvTabe.NTSAllowInsert = False
            ar_desint.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550002, "Descrizione 2"), 40, True)
            ar_codart.NTSSetParamSTRTabe(oMenu, oApp.Tr(Me, 128649229122550003, "Codice articolo"), 1, False)
            ar_descr.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550004, "Descrizione"), 40, True)
            new_codart.NTSSetParamSTRTabe(oMenu, oApp.Tr(Me, 128649229122550005, "Nuovo articolo"), 1, True)
            new_descr.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550006, "Nuova descrizione"), 40, True)
            new_desint.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550007, "Nuova descrizione 2"), 40, True)
            ar_coddb.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550008, "Distinta base"), 18, True)
            new_coddb.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550009, "Nuova distinta base"), 18, True)
            ' Vine code columns take whole numbers from 0 to 9999, shown with up to four digits.
            ar_hhcodviti.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128649229122550010, "Codice vitigno"), "0", 4, Decimal.Zero, 9999)
            tb_descr2.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550011, "Descrizione 2 vitigno"), 100, True)
            new_hhcodviti.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128649229122550013, "Nuovo vitigno"), "0", 4, Decimal.Zero, 9999)
            new_deshhvi.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550014, "Nuova descrizione vitigno"), 30, True)
            new_descr2.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550015, "Nuova descrizione 2 vitigno"), 100, True)
            tb_deshhvi.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229122550016, "Descrizione vitigno"), 30, True)

            Me.new_hhcodviti.NTSSetParamZoom("ZOOMTABHHVI")

            ' Columns starting with ar_ and tb_ show current values and are disabled and
            ' read-only; the new_ columns stay editable and are what the user fills in.
            Me.ar_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.ar_codart.OptionsFilter.AllowFilter = True
            Me.ar_codart.Enabled = False
            Me.ar_codart.OptionsColumn.ReadOnly = True

            Me.ar_desint.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.ar_desint.OptionsFilter.AllowFilter = True
            Me.ar_desint.OptionsColumn.ReadOnly = True
            Me.ar_desint.Enabled = False

            Me.new_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.new_codart.OptionsFilter.AllowFilter = False

            Me.ar_coddb.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.ar_coddb.OptionsFilter.AllowFilter = True
            Me.ar_coddb.OptionsColumn.ReadOnly = True
            Me.ar_coddb.Enabled = False

            Me.new_coddb.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.new_coddb.OptionsFilter.AllowFilter = True

            Me.ar_descr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.ar_descr.OptionsFilter.AllowFilter = True
            Me.ar_descr.Enabled = False
            Me.ar_descr.OptionsColumn.ReadOnly = True

            Me.new_hhcodviti.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.new_hhcodviti.OptionsFilter.AllowFilter = True

            Me.new_deshhvi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.new_deshhvi.OptionsFilter.AllowFilter = True

            Me.ar_hhcodviti.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.ar_hhcodviti.OptionsFilter.AllowFilter = False
            Me.ar_hhcodviti.Enabled = False
            Me.ar_hhcodviti.OptionsColumn.ReadOnly = True

            Me.tb_descr2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.tb_descr2.OptionsFilter.AllowFilter = False
            Me.tb_descr2.Enabled = False
            Me.tb_descr2.OptionsColumn.ReadOnly = True

            Me.new_descr2.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.new_descr2.OptionsFilter.AllowFilter = False

            Me.tb_deshhvi.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.tb_deshhvi.OptionsFilter.AllowFilter = False
            Me.tb_deshhvi.Enabled = False
            Me.tb_deshhvi.OptionsColumn.ReadOnly = True

            ' Runs last so a script sees, and can change, the settings made above.
            Me.NTSScriptExec("InitControls", Me)

        Catch excErr As Exception
            Call GestErr(excErr, Me)
        End Try
    End Sub
#End Region

#Region " Gestione Form "


    ''' <summary>
    ''' Order matters: controls are configured, the code field is cleared and validated, old
    ''' bindings are removed, and only then is the table loaded and bound; if ApriTabella fails the
    ''' grid is left unbound.
    ''' </summary>
    Public Overridable Sub FRM15DUAR_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Me.InitControls()

            edCodart.Text = ""
            xxCodart.Text = ""
            Me.ValidaLastControl()

            Me.NTSFormClearDataBinding(Me)


            ' The code was just cleared, so this first load asks the entity for the table with an
            ' empty article code.
            If Not Me.oCleTabe.ApriTabella(Me.edCodart.Text, dsTabe) Then Exit Sub

            ' Accepting changes right after loading makes the freshly loaded rows count as
            ' unmodified.
            Me.dsTabe.AcceptChanges()
            Me.dcTabe.DataSource = Me.dsTabe.Tables("DUPARTICO")
            Me.dcTabe.MoveFirst()
            grTabe.DataSource = Me.dcTabe

            GctlSetRoules()

            If Not oCallParams Is Nothing Then
                ' A strParam starting with NUOV; requests a new row; any other value is read as a
                ' prefix of five characters followed by a key, for example "ABCD;7" gives
                ' Mid(...,6) = "7".
                If Strings.Left(oCallParams.strParam, 5) = "NUOV;" Then
                    If grvTabe.NTSAllowInsert Then
                        dcTabe.MoveLast()
                        ' The Down key sent after moving to the last row is what makes the grid
                        ' start a new row.
                        SendKeys.Send("{DOWN}")
                    End If
                Else
                    If Mid(oCallParams.strParam, 6) <> "" Then
                        Dim pos As Integer
                        ' Linear scan that stops at the first row whose tb_codhhas equals the key;
                        ' with no match the position stays on the first row from MoveFirst.
                        For pos = 0 To dcTabe.List.Count - 1
                            If CType(dcTabe.Item(pos), System.Data.DataRowView)("tb_codhhas").ToString = Mid(oCallParams.strParam, 6) Then
                                dcTabe.Position = pos
                                Exit For
                            End If
                        Next
                    End If
                End If
            End If

        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub

    Public Overridable Sub FRM15DUAR_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            ' A Cancel answer or a failed save in Salva sets e.Cancel, keeping the form open with
            ' the pending row.
            If Salva() = False Then
                e.Cancel = True
            End If
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub


    ''' <summary>
    ''' Exceptions from the disposals are swallowed so closing always completes.
    ''' </summary>
    Public Overridable Sub FRM15DUAR_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            dcTabe.Dispose()
            dsTabe.Dispose()
        Catch
        End Try
    End Sub


    ''' <summary>
    ''' Only events this form triggered are handled here; a few known entity prompts are answered
    ''' automatically so Elabora and Salva run without stopping, and everything else goes to the
    ''' base handler.
    ''' </summary>
    Public Overrides Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As NTSEventArgs)
        If Not Me.IsMyThrowRemoteEvent() Then Exit Sub
        Select Case e.TipoEvento
            Case ""
                ' Matching is on the literal message text, so changing the wording in the entity
                ' turns the automatic answer off and the prompt reaches the base handler instead.
                If e.Message.Contains("Non esiste distinta base per questo articolo") Then
                    e.RetValue = "OK"
                Else
                    MyBase.GestisciEventiEntity(sender, e)
                End If
            Case "MSG_YESNO"
                If e.Message.Contains("possiede un Codice Distinta Base.") Then
                    e.RetValue = "OK"
                ElseIf e.Message = "Salvare l'articolo appena creato?" Then
                    e.RetValue = "YES"
                Else
                    MyBase.GestisciEventiEntity(sender, e)
                End If
            Case Else
                MyBase.GestisciEventiEntity(sender, e)
        End Select
    End Sub


#End Region

#Region " Gestione Griglie "

    Private Sub grvTabe_InitNewRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles grvTabe.InitNewRow
        Dim View As GridView = sender
    End Sub


    Public Overridable Sub grvTabe_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvTabe.NTSBeforeRowUpdate
        Try
            ' Leaving an edited row runs the full Salva flow; a Cancel answer or a failed save
            ' keeps the focus on the row.
            If Me.Salva() = False Then
                e.Allow = False
            End If
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub


    Public Overridable Sub grvTabe_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTabe.NTSFocusedRowChanged
        Try
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub

#End Region

#Region " Gestione Toolbar "
    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            grvTabe.NTSNuovo()
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            Salva()
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub

    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            ' The entity is saved with True right after the row is removed, so a delete is
            ' persisted at once; if the grid call returns False nothing is saved.
            If grvTabe.NTSDeleteRigaCorrente(dcTabe, True) = False Then Exit Sub
            oCleTabe.Salva(True)
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub


    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            ' Three steps: the grid check may stop the restore, the entity restores the row at the
            ' current position within the current filter, and the grid then refreshes.
            If grvTabe.NTSRipristinaRigaCorrenteBefore(dcTabe, True) = False Then Exit Sub
            oCleTabe.Ripristina(Me.dcTabe.Position, dcTabe.Filter)
            grvTabe.NTSRipristinaRigaCorrenteAfter()
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try
    End Sub

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim cldp As New CLE__CLDP
        Dim Fl_Cancel As String = ""
        Dim oFrmOk As Object
        oFrmOk = Nothing
        Try
            Me.NTSCallStandardZoom()
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Help is opened by sending F1 to the form, so it follows whatever F1 handling is active
        ' for the focused control.
        SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            ' The form closes only after Salva succeeds; FormClosing then calls Salva again.
            If Salva() = False Then
                Exit Sub
            End If

            Me.Close()

        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub

    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try

        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try
    End Sub

    Private Sub tlbStampaVideo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try

        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try
    End Sub

    Private Sub tlbStampa2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa2.ItemClick
        Try


        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try
    End Sub

    Private Sub tlbStampaVideo2_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo2.ItemClick
        Try

        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try
    End Sub

    Private Sub tlbElabora_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbElabora.ItemClick
        Try
            Elabora()
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub

#End Region

#Region " Gestioni personalizzate "

    ''' <summary>
    ''' Returns True unless the user cancels or the entity save fails; Yes saves after the output
    ''' check, No discards the row changes through Ripristina, and Abort returns True without doing
    ''' anything.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        Salva = True
        Try

            ' Commits any value still in the active editor to the row first, so the changed-record
            ' check below sees the latest edit.
            ValidaLastControl()

            Select Case grvTabe.NTSSalvaRigaCorrente(Me.dcTabe, oCleTabe.RecordIsChanged)
                Case DialogResult.Yes
                    ' A failed check returns False before the entity is asked to save, so nothing
                    ' is written.
                    If GctlControllaOutNotEqual() = False Then Return False
                    If oCleTabe.Salva Then
                    Else
                        Salva = False
                    End If
                Case DialogResult.No
                    ' Choosing No restores the row and leaves the result True, so a close or row
                    ' change still goes ahead.
                    oCleTabe.Ripristina(Me.dcTabe.Position, dcTabe.Filter)
                Case DialogResult.Cancel
                    Salva = False
                Case DialogResult.Abort
            End Select

        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
            Salva = False
        End Try

    End Function

    ''' <summary>
    ''' Runs the entity's Elabora with the seven check box flags and, on success, clears the code
    ''' and reloads the grid the same way Load does.
    ''' </summary>
    Public Overridable Function Elabora() As Boolean
        Elabora = True
        Try
            ValidaLastControl()
            ' With no rows in the entity's shared DUPARTICO table the entity is not called and the
            ' function returns True.
            If oCleTabe.dsShared.Tables("DUPARTICO").Rows.Count > 0 Then
                ' The flags are passed by position, so their order must match the entity's Elabora
                ' parameters.
                Elabora = oCleTabe.Elabora(ckListini.Checked, ckSconti.Checked, ckProvvigioni.Checked, ckArtval.Checked, ckKit.Checked, ckConai.Checked, ckFasi.Checked)
                If Elabora = True Then
                    edCodart.Text = ""
                    xxCodart.Text = ""
                    edCodart.Focus()
                    ' Reloads with the now empty code, matching the initial load in
                    ' FRM15DUAR_Load.
                    oCleTabe.ApriTabella(Me.edCodart.Text, dsTabe)
                    Me.dsTabe.AcceptChanges()
                    Me.dcTabe.DataSource = Me.dsTabe.Tables("DUPARTICO")
                    Me.dcTabe.MoveFirst()
                    grTabe.DataSource = Me.dcTabe
                End If
            End If
            ' The caller sees the result of the run above, or False if an exception reaches the
            ' Catch.
        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
            Elabora = False
        End Try
    End Function

    ''' <summary>
    ''' Wired to Validating, so it runs each time the code editor validates, including the explicit
    ''' ValidaLastControl calls; it exits while the entity has not been created yet.
    ''' </summary>
    Private Sub edCodart_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edCodart.Validating
        Dim strDescr As String = ""
        Dim strMsg As String = ""
        Try
            If oCleTabe Is Nothing Then Exit Sub
            ' The code is converted to upper case before validation, so the entity and the reload
            ' below both receive the upper-case form.
            edCodart.Text = edCodart.Text.ToUpper()
            ' The entity fills strDescr with the article description on success, or strMsg with
            ' the error text on failure.
            If Not oCleTabe.edCodart_Validated(edCodart.Text, strDescr, strMsg) Then
                oApp.MsgBoxErr(strMsg)
                ' On a rejected code both fields are cleared and the grid keeps its previous
                ' contents.
                edCodart.Text = ""
                xxCodart.Text = ""
                Exit Sub
            End If

            xxCodart.Text = strDescr

            oCleTabe.ApriTabella(Me.edCodart.Text, dsTabe)
            ' Existing form bindings are cleared before the table reloaded for the new code is
            ' bound again.
            NTSFormClearDataBinding(Me)
            Me.dcTabe.DataSource = Me.dsTabe.Tables("DUPARTICO")
            Me.dcTabe.MoveFirst()
            grTabe.DataSource = Me.dcTabe


        Catch excErr As System.Exception
            Call GestErr(excErr, Me)
        End Try

    End Sub
#End Region


End Class
