' Maintains the HHTRATTENUTE rows of the current company in an editable grid, filtered by the
' account in edConto and the year in edAnno. Init must run first: it creates the CLE15TRAT entity
' by name and initialises it, and every later handler calls into it. Load reads the default year,
' opens the data, binds the table to the grid through dcTabe, and uses the call parameter to focus
' a row or start a new one. Changing either filter field pushes the values into the entity and
' reopens the data. Salva is the common gate: leaving a row, closing the form and printing all
' call it and give up when it returns False.
Imports SytaVan.CLN__STD
Imports DevExpress.XtraGrid
Partial Public Class FRM15TRAT
    ''' <summary>
    ''' Set here and only read through the read-only properties below; nothing shown assigns them
    ''' later.
    ''' </summary>
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 1073741823
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    ''' <summary>
    ''' Assigned only in Init; Load, FiltraGriglia, Salva and the toolbar handlers all dereference
    ''' it.
    ''' </summary>
    Public ocleTabe As CLE15TRAT
    ''' <summary>
    ''' After a successful Apri it must contain a table named HHTRATTENUTE, which is what gets
    ''' bound; disposed in FormClosed.
    ''' </summary>
    Public dsTabe As DataSet
    ''' <summary>
    ''' Sits between the table and the grid; Ripristina reads its Position and Filter, and the Load
    ''' search walks its List.
    ''' </summary>
    Public dcTabe As New BindingSource
    ' Gestione parametri chiamata programma
    Public oCallParams As CLE__CLDP

    Public ReadOnly Property Moduli() As Integer
        Get
            Return Me.Moduli_P
        End Get
    End Property
    '--------------------------------------------------
    Public ReadOnly Property ModuliExt() As Integer
        Get
            Return Me.ModuliExt_P
        End Get
    End Property
    '--------------------------------------------------
    Public ReadOnly Property ModuliSup() As Integer
        Get
            Return Me.ModuliSup_P
        End Get
    End Property
    '--------------------------------------------------
    Public ReadOnly Property ModuliSupExt() As Integer
        Get
            Return Me.ModuliSupExt_P
        End Get
    End Property
    Public ReadOnly Property ModuliPtn() As Integer
        Get
            Return Me.ModuliPtn_P
        End Get
    End Property
    '--------------------------------------------------
    Public ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return Me.ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' Returns False when the entity cannot be created or initialised, and shows a message only in
    ''' the creation case, so the caller should not show the form on False.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        Me.oMenu = Menu
        Me.oApp = Me.oMenu.App
        Me.oCallParams = Param

        ' An empty Ditta falls back to the application's current company.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        Me.InitializeComponent()

        ' Taken after InitializeComponent, so the form cannot be shrunk below its designed size.
        Me.MinimumSize = Me.Size

        Dim StrError As String
        Dim ocleTabeO As Object

        'Creazione Entità principale del programma
        StrError = ""
        ocleTabeO = Nothing
        ' On failure StrError carries the reason, shown between bar characters in the error box.
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15TRAT", "BE15TRAT", ocleTabeO, StrError, False, "", "") Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128182574024687500, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & StrError & "|"))
            Return False
        End If
        Me.ocleTabe = DirectCast(ocleTabeO, CLE15TRAT)
        ' Entity events arrive in GestisciEventiEntity; the event is reached through the CLE__BASN
        ' cast.
        AddHandler DirectCast(Me.ocleTabe, CLE__BASN).RemoteEvent, New NTSEventHandler(AddressOf GestisciEventiEntity)

        'Inizializzazione Entità
        If Not Me.ocleTabe.Init(Me.oApp, NTSScript, oMenu.oCleComm, "HHTRATTENUTE", False, "", "") Then Return False

        Return True
    End Function

    ''' <summary>
    ''' The whole setup runs between InitControlsBeginEndInit False and True; the closing call sits
    ''' after the Try, so it still runs when an error is reported through GestErr.
    ''' </summary>
    Public Overridable Sub InitControls()
        InitControlsBeginEndInit(Me, False)

        Try

            'Immagini del Tool Bar
            Try
                ' Glyph errors are swallowed by the inner Try, so a missing image does not stop
                ' the rest of the setup.
                Me.tlbNuovo.GlyphPath = Me.oApp.ChildImageDir & "\new.png"
                Me.tlbSalva.GlyphPath = Me.oApp.ChildImageDir & "\save.png"

                Me.tlbCancella.GlyphPath = Me.oApp.ChildImageDir & "\delete.png"
                Me.tlbRipristina.GlyphPath = Me.oApp.ChildImageDir & "\restore.png"

                Me.tlbZoom.GlyphPath = Me.oApp.ChildImageDir & "\zoom.png"

                Me.tlbStrumenti.GlyphPath = Me.oApp.ChildImageDir & "\options.png"
                Me.tlbStampa.GlyphPath = Me.oApp.ChildImageDir & "\print.png"
                Me.tlbStampaVideo.GlyphPath = Me.oApp.ChildImageDir & "\prnscreen.png"

                Me.tlbGuida.GlyphPath = Me.oApp.ChildImageDir & "\help.png"

                Me.tlbEsci.GlyphPath = Me.oApp.ChildImageDir & "\exit.png"
            Catch ex As Exception

            End Try

            'Inizializzazione Controlli ToolTip di Navigazione
            Me.tlbMain.NTSSetToolTip()

            'inizializzazione Controlli
            '----------------------------------------------------------------------------------------------------
            Me.edConto.NTSSetParamTabe(Me.oMenu, Me.oApp.Tr(Me, 128595426235156250, "Conto"), 5)
            ' Year fields take 4 digits between 0 and 9999, with the same limits on the filter and
            ' the grid column.
            Me.edAnno.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128595426235156251, "Anno"), "0", 4, 0, 9999)

            Me.grvTabe.NTSSetParam(Me.oMenu, Me.oApp.Tr(Me, 128230023343468841, "Griglia trattenute/rimborsi soci"))
            Me.tr_conto.NTSSetParamNUMTabe(Me.oMenu, Me.oApp.Tr(Me, 128230023372625014, "Conto"), 5)
            Me.tr_anno.NTSSetParamNUM(Me.oMenu, Me.oApp.Tr(Me, 128230023343781187, "Anno"), "0", 4, 0, 9999)
            ' The caption marks a negative amount as a reimbursement, and tr_importo accepts
            ' -99999999 to +99999999, so both signs are valid.
            Me.tr_descrizione.NTSSetParamSTR(Me.oMenu, Me.oApp.Tr(Me, 128230023372937360, "Trattenuta/Rimborso (importo negativo)"), 50, False)
            Me.tr_importo.NTSSetParamNUM(Me.oMenu, Me.oApp.Tr(Me, 128230023314593533, "Importo"), "#,##0.00", 10, -99999999, +99999999)
            Me.tr_contotrattenute.NTSSetParamNUMTabe(Me.oMenu, Me.oApp.Tr(Me, 128230023372625015, "Conto trattenute"), 6)
            Me.tr_descrtrattenute.NTSSetParamSTR(Me.oMenu, Me.oApp.Tr(Me, 128230023372937361, "Descrizione conto"), 50, True)


            ' Year and account description are display-only in the grid; new rows take the year
            ' from edAnno in grvTabe_NTSNewRow.
            Me.tr_anno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.tr_anno.OptionsFilter.AllowFilter = True
            Me.tr_anno.Enabled = False
            Me.tr_anno.OptionsColumn.ReadOnly = True

            Me.tr_descrizione.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.tr_descrizione.OptionsFilter.AllowFilter = True

            Me.tr_importo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.tr_importo.OptionsFilter.AllowFilter = True

            Me.tr_descrtrattenute.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            Me.tr_descrtrattenute.OptionsFilter.AllowFilter = True
            Me.tr_descrtrattenute.Enabled = False
            Me.tr_descrtrattenute.OptionsColumn.ReadOnly = True


            ' Account, deduction account and amount are marked required.
            Me.tr_conto.NTSSetRichiesto()
            Me.tr_contotrattenute.NTSSetRichiesto()
            Me.tr_importo.NTSSetRichiesto()


            'Istruzioni aggiuntive Dello Sviluppatore
            '-------------------------------------------------------------------------------
            Me.NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
        InitControlsBeginEndInit(Me, True)
    End Sub

    ''' <summary>
    ''' Errors are ignored here because the form is already gone.
    ''' </summary>
    Public Overridable Sub FRM15TRAT_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            Me.dcTabe.Dispose()

            ' Dispose dataset
            If Me.dsTabe IsNot Nothing Then Me.dsTabe.Dispose()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The close is cancelled whenever Salva returns False, and that includes an exception caught
    ''' inside Salva, where the function falls through to its default False.
    ''' </summary>
    Public Overridable Sub FRM15TRAT_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If Not Me.Salva() Then e.Cancel = True
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15TRAT_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Inizializzazione Controlli
            Me.InitControls()

            ' Starts with account 0, the same value edConto_Validated falls back to after a
            ' rejected account.
            Me.edConto.Text = "0"

            'legge anno
            Dim mydtzTake As New DataTable
            ' Reads the company's TABANAZ record and takes tb_escomp from its first row; if no row
            ' comes back, Rows(0) throws, the catch reports it and the grid stays unloaded.
            oMenu.ValCodiceDb(Me.DittaCorrente, Me.DittaCorrente, "TABANAZ", "S", "", mydtzTake, "", "", "")

            Me.edAnno.Text = NTSCInt(mydtzTake.Rows(0).Item("tb_escomp")).ToString


            'Caricamento Dati dell'Entità Principale
            If Me.ocleTabe.Apri(Me.DittaCorrente, Me.dsTabe) Then

                ' Collego DataSource al BindigSource Principale
                ' --------------------------------------------------------------------------------
                Me.dcTabe.DataSource = Me.dsTabe.Tables("HHTRATTENUTE")
                ' Marks every loaded row Unchanged, so a freshly opened table does not count as
                ' pending edits.
                Me.dsTabe.AcceptChanges()
                Me.grTabe.DataSource = Me.dcTabe

                Me.GctlSetRoules()

                If Not Me.oCallParams Is Nothing Then
                    ' Example: "NUOV;" moves to the last record and sends a Down key to the grid,
                    ' but only if the grid allows inserts; "abcd;123" gives Mid(…, 6) = "123" and
                    ' focuses the first row whose tr_conto text is "123".
                    If Strings.Left(Me.oCallParams.strParam, 5) = "NUOV;" Then
                        If Me.grvTabe.NTSAllowInsert Then
                            Me.dcTabe.MoveLast()
                            System.Windows.Forms.SendKeys.Send("{DOWN}")
                        End If

                    ElseIf Mid(Me.oCallParams.strParam, 6) <> "" Then

                        For j As Integer = 0 To (Me.dcTabe.List.Count - 1)
                            Dim mydrTabe As DataRowView = CType(Me.dcTabe.Item(j), DataRowView)
                            ' The match is on text, so "0123" would not find account 123; the
                            ' first match wins, and no match leaves the position unchanged.
                            If mydrTabe("tr_conto").ToString = (Mid(Me.oCallParams.strParam, 6)) Then
                                Me.dcTabe.Position = j
                                Exit For
                            End If
                        Next
                    End If
                End If

            Else
                ' When Apri fails the form closes itself.
                Me.Close()
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub



    ''' <summary>
    ''' Rows that already have a non-zero account or year keep that column disabled; for a zero
    ''' value the choice is passed to GctlSetVisEnab.
    ''' </summary>
    Public Overridable Sub grvTabe_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTabe.NTSFocusedRowChanged
        Try
            If NTSCInt(grvTabe.GetFocusedRowCellValue(Me.tr_conto).ToString.Trim) <> 0 Then
                Me.tr_conto.Enabled = False
            Else
                Me.GctlSetVisEnab(Me.tr_conto, False)
            End If

            If NTSCInt(grvTabe.GetFocusedRowCellValue(Me.tr_anno).ToString.Trim) <> 0 Then
                Me.tr_anno.Enabled = False
            Else
                Me.GctlSetVisEnab(Me.tr_anno, False)
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Leaving an edited row runs Salva, and a False result keeps the user on that row.
    ''' </summary>
    Public Overridable Sub grvTabe_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvTabe.NTSBeforeRowUpdate

        Try
            If Not Me.Salva() Then
                e.Allow = False
            End If
        Catch ex As Exception

            GestErr(ex, Me, "")
        End Try
    End Sub
    ''' <summary>
    ''' Fills blanks on a new row from the filter fields: with edConto "123", tr_conto becomes 123;
    ''' with edConto "0", the field is left for the user to fill.
    ''' </summary>
    Private Sub grvTabe_NTSNewRow(ByVal sender As Object, ByVal e As System.EventArgs) Handles grvTabe.NTSNewRow
        Try
            If NTSCInt(grvTabe.GetFocusedRowCellValue(Me.tr_conto).ToString.Trim) = 0 Then
                If NTSCInt(Me.edConto.Text) > 0 Then grvTabe.NTSGetCurrentDataRow()("tr_conto") = NTSCInt(Me.edConto.Text)
            End If
            If NTSCInt(grvTabe.GetFocusedRowCellValue(Me.tr_anno).ToString.Trim) = 0 Then
                If NTSCInt(Me.edAnno.Text) > 0 Then grvTabe.NTSGetCurrentDataRow()("tr_anno") = NTSCInt(Me.edAnno.Text)
            End If

        Catch ex As Exception

            GestErr(ex, Me, "")
        End Try
    End Sub


    ''' <summary>
    ''' The guard covers validation firing before Init has created the entity. A rejected account
    ''' resets the filter to 0 and clears the name, and the grid is refiltered whether or not the
    ''' account was accepted.
    ''' </summary>
    Public Overridable Sub edConto_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles edConto.Validated
        Dim strSocio As String = ""
        Dim strSocio_Err As String = ""
        Try
            If Me.ocleTabe Is Nothing Then Exit Sub
            If Not Me.ocleTabe.edConto_Validated(NTSCInt(edConto.Text), strSocio, strSocio_Err) Then
                Me.oApp.MsgBoxErr(strSocio_Err)
                Me.edConto.Text = "0"
                Me.xxConto.Text = ""
            Else
                Me.xxConto.Text = strSocio
            End If
            Me.FiltraGriglia()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    ''' <summary>
    ''' A changed year reloads the grid through the same path as the account filter.
    ''' </summary>
    Private Sub edAnno_ValidatedAndChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles edAnno.ValidatedAndChanged
        Me.FiltraGriglia()
    End Sub
    ''' <summary>
    ''' ValidaLastControl runs first, so the value still being typed is committed before
    ''' NTSSalvaRigaCorrente checks the row. Yes runs GctlControllaOutNotEqual and then the entity
    ''' save; No reverts the row; Cancel returns False; Abort does nothing and returns True. An
    ''' exception is reported and the function returns its default, False.
    ''' </summary>
    Public Overridable Function Salva() As Boolean

        Try
            Me.ValidaLastControl()
            Select Case Me.grvTabe.NTSSalvaRigaCorrente(Me.dcTabe, Me.ocleTabe.RecordIsChanged, False)
                Case Windows.Forms.DialogResult.Yes
                    If Not Me.GctlControllaOutNotEqual() Then Return False

                    If Not Me.ocleTabe.Salva(False) Then
                        Return False
                    End If
                Case Windows.Forms.DialogResult.No
                    ' A Nothing sender makes the restore handler pass False to
                    ' NTSRipristinaRigaCorrenteBefore, whereas a toolbar click passes True.
                    tlbRipristina_ItemClick(Nothing, Nothing)
                Case Windows.Forms.DialogResult.Cancel
                    Return False
                Case Windows.Forms.DialogResult.Abort
            End Select

            Return True
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Function

    ''' <summary>
    ''' nDestin is 1 from tlbStampa and 0 from tlbStampaVideo. The selection formula filters on
    ''' company and edAnno only, so the report covers every account for that year, not just the one
    ''' in edConto.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)

        Dim PeRepNam As String = ""
        Dim PeRepPath As String = ""
        Dim CrpeArgs As Object
        Dim i As Integer
        Dim nResult As Integer = 0, strFormula As String = ""
        Try

            If Not Me.Salva() Then Exit Sub

            PeRepNam = "BSVITRAT.RPT"
            PeRepPath = "Trattenute/Rimborsi"

            strFormula = "{hhTrattenute.codditt} = " & ConvStrRpt(Me.DittaCorrente)
            strFormula = strFormula & " AND {hhTrattenute.tr_anno}=" & NTSCInt(Me.edAnno.Text).ToString
            CrpeArgs = Me.oMenu.ReportPEInit(Me.DittaCorrente, Me, "BS15TRAT", "Reports1", " ", 0, nDestin, PeRepNam, False, PeRepPath, False)
            If CrpeArgs Is Nothing Then Exit Sub

            ' Index 0 of the second dimension is skipped. For each later column, row 0 is used as
            ' the job number and row 2 as the formula template that strFormula is resolved into.
            ' The nResult values are not checked.
            For i = 1 To UBound(CType(CrpeArgs, Array), 2)
                nResult = Me.oMenu.PESetSelectionFormula(NTSCInt(CType(CrpeArgs, Array).GetValue(0, i)), CrpeResolveFormula(Me, CStr(CType(CrpeArgs, Array).GetValue(2, i)), strFormula))
                nResult = Me.oMenu.ReportPEVai(NTSCInt(CType(CrpeArgs, Array).GetValue(0, i)))
            Next

        Catch ex As Exception
            GestErr(ex, Me, "")
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Does not call Salva first; when Apri fails, the grid keeps its previous binding.
    ''' </summary>
    Public Overridable Sub FiltraGriglia()
        Try
            Me.ocleTabe.Conto = NTSCInt(Me.edConto.Text)
            Me.ocleTabe.Anno = NTSCInt(Me.edAnno.Text)

            'Caricamento Dati dell'Entità Principale
            If Me.ocleTabe.Apri(Me.DittaCorrente, Me.dsTabe) Then

                ' Detaches the controls from the old table before the new one is bound.
                Me.NTSFormClearDataBinding(Me)

                ' Collego DataSource al BindigSource Principale
                ' --------------------------------------------------------------------------------
                Me.dcTabe.DataSource = Me.dsTabe.Tables("HHTRATTENUTE")
                Me.dsTabe.AcceptChanges()
                Me.grTabe.DataSource = Me.dcTabe
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            Me.grvTabe.NTSNuovo("")
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            Me.Salva()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' The entity must approve the row in TestPreCancella, and the grid delete must succeed, before
    ''' Salva(True) writes the removal; the result of that final save is ignored.
    ''' </summary>
    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            If Me.grvTabe.NTSGetCurrentDataRow Is Nothing Then Exit Sub
            If Me.ocleTabe.TestPreCancella(Me.grvTabe.NTSGetCurrentDataRow) Then
                If Not Me.grvTabe.NTSDeleteRigaCorrente(Me.dcTabe, True, Nothing) Then Exit Sub
                Me.ocleTabe.Salva(True)
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub


    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            If Me.grvTabe.NTSRipristinaRigaCorrenteBefore(Me.dcTabe, CBool(IIf(sender Is Nothing, False, True))) Then
                ' The entity reverts using the binding source's current position and filter, so
                ' the row is located in the filtered view.
                Me.ocleTabe.Ripristina(Me.dcTabe.Position, Me.dcTabe.Filter)
                Me.grvTabe.NTSRipristinaRigaCorrenteAfter()
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim oCallParams As New CLE__CLDP
        Try
            ' The zoom opens through the standard helper and does not use the local oCallParams.
            Me.NTSCallStandardZoom()

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub


    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            Me.Stampa(1)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            Me.Stampa(0)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Close raises FormClosing, so pending edits still pass through Salva and can block the exit.
    ''' </summary>
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            Me.Close()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        Try
            ' Opens the printer setup for this form through the menu object.
            Me.oMenu.ReportImposta(Me)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub


End Class
