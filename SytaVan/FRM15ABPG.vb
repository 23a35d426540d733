' Shows a grid of price rows by grade from the HHPRZGRADO table, filtered by year, article,
' advance and grape quality, and saves edits through an entity object. Init must run first: it
' creates that entity, and Load then uses it to fill dsTabe, which dcTabe binds to grTabe. The
' filter controls rebuild dcTabe.Filter. When a filter fixes a value, its grid column is locked,
' and grvTabe_InitNewRow copies that value into new rows. Salva is the one save path, used by the
' save button, by row updates, by the exit button and by form closing.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__STR
Imports SytaVan.CLC__STR
Imports System.Data.OleDb
Partial Public Class FRM15ABPG
    Inherits SytaVan.FRM__CHIL

#Region " Dichiarazione variabili "

    ''' <summary>
    ''' Fixed starting values, returned unchanged by the read-only properties below; nothing in this
    ''' file assigns them again.
    ''' </summary>
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    ''' <summary>
    ''' Created in Init and used by every load, save, delete and restore in this form, so Init must
    ''' have returned True before the form is shown.
    ''' </summary>
    Public oCleTabe As SytaVan.CLE15ELPR
    Public oCallParams As CLE__CLDP
    ''' <summary>
    ''' Filled by oCleTabe.Apri in Load; dcTabe binds its HHPRZGRADO table to the grid and holds the
    ''' current Filter string.
    ''' </summary>
    Public dsTabe As DataSet
    Public dcTabe As New BindingSource

#End Region

#Region " Metodi set-get "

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

#End Region

#Region " Metodi Business "

    ''' <summary>
    ''' Returns False, leaving the form unusable, if the entity cannot be created or fails its own
    ''' Init; callers must not show the form in that case.
    ''' </summary>
    Public Overloads Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, _
                                   Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        Dim strErrore As String = ""
        Dim oObSnd As Object

        oMenu = Menu
        oApp = oMenu.App

        oCallParams = Param

        ' An empty Ditta falls back to the application's current company.
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = ""

        InitializeComponent()

        ' Runs after InitializeComponent so the designer size becomes the smallest size the user
        ' can shrink the form to.
        MinimumSize = Size

        oObSnd = Nothing
        ' Creates the entity object by name; on failure the error text is shown between bars and
        ' Init stops.
        If NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15ELPR", "BE15ELPR", oObSnd, strErrore, False, "", "") = False Then
            oApp.MsgBoxErr(oApp.Tr(Me, 127791222114375000, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & strErrore & "|"))
            Return False
        End If
        oCleTabe = CType(oObSnd, CLE15ELPR)
        ' The handler is attached before oCleTabe.Init, so events raised during that Init already
        ' reach GestisciEventiEntity.
        AddHandler oCleTabe.RemoteEvent, AddressOf GestisciEventiEntity
        ' Load later reads dsTabe.Tables("HHPRZGRADO"), so the table name passed here must match
        ' it.
        If oCleTabe.Init(oApp, oScript, oMenu.oCleComm, "HHPRZGRADO", False, "", "") = False Then Return False

        Return True

    End Function

    Public Overridable Sub InitControls()
        Dim Acconti As DataTable
        Dim Qualita As DataTable

        Try

            ' Icons sit in their own Try: one failed glyph path skips the rest of the icons but
            ' not the rest of the setup.
            Try
                tlbNuovo.GlyphPath = oApp.ChildImageDir & "\new.png"
                tlbSalva.GlyphPath = oApp.ChildImageDir & "\save.png"
                tlbCancella.GlyphPath = oApp.ChildImageDir & "\delete.png"
                tlbRipristina.GlyphPath = oApp.ChildImageDir & "\restore.png"
                tlbZoom.GlyphPath = oApp.ChildImageDir & "\zoom.png"
                tlbStrumenti.GlyphPath = oApp.ChildImageDir & "\options.png"

                tlbStampa.GlyphPath = oApp.ChildImageDir & "\print.png"
                tlbStampaVideo.GlyphPath = oApp.ChildImageDir & "\prnscreen.png"
                tlbGuida.GlyphPath = oApp.ChildImageDir & "\help.png"
                tlbEsci.GlyphPath = oApp.ChildImageDir & "\exit.png"
            Catch ex As Exception

            End Try

            tlbMain.NTSSetToolTip()

            '******************************************************************************
            'Filtri
            '******************************************************************************

            Qualita = New DataTable
            ' The same Qualita table feeds both cbQualitaUva and the gp_qualita column, so the
            ' filter combo and the grid share one set of codes.
            Qualita.Columns.Add("cod", GetType(String))
            Qualita.Columns.Add("val", GetType(String))

            Qualita.Rows.Add("O", "Ottima")
            Qualita.Rows.Add("B", "Buona")
            Qualita.Rows.Add("M", "Mediocre")
            Qualita.Rows.Add("S", "Scarsa")
            Qualita.Rows.Add("P", "Pessima")
            Qualita.Rows.Add("E", "Selezione")
            cbQualitaUva.DataSource = Qualita
            cbQualitaUva.ValueMember = "cod"
            cbQualitaUva.DisplayMember = "val"

            Acconti = New System.Data.DataTable
            Acconti.Columns.Add("cod", GetType(String))
            Acconti.Columns.Add("val", GetType(String))
            ' With ValueMember set to cod, SelectedValue returns the code ("1" to "4" or "S"),
            ' which FiltraGriglia and InitNewRow both use.
            Acconti.Rows.Add("1", "1° Acconto")
            Acconti.Rows.Add("2", "2° Acconto")
            Acconti.Rows.Add("3", "3° Acconto")
            Acconti.Rows.Add("4", "4° Acconto")
            Acconti.Rows.Add("S", "Saldo")
            cbAcconto.DataSource = Acconti
            cbAcconto.ValueMember = "cod"
            cbAcconto.DisplayMember = "val"

            ' Year editor takes whole numbers from 0 to 2099, the same range as the gp_anno
            ' column.
            edAnno.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250012, "Anno"), "0", 4, 0, 2099)
            edCodart.NTSSetParamTabe(oMenu, oApp.Tr(Me, 128649229126250013, "Articolo"), 1, True)

            '******************************************************************************
            'Setting parametri campi griglia prezzi/gradi
            '******************************************************************************

            grvTabe.NTSSetParam(oMenu, oApp.Tr(Me, 128649229126250001, "Griglia prezzi/gradi"))

            gp_anno.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128649229126250002, "Anno"), "0", 4, 0, 2099)
            gp_codart.NTSSetParamSTRTabe(oMenu, oApp.Tr(Me, 128649229126250003, "Codice articolo"), 1, False)
            gp_descr.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128649229126250004, "Descrizione articolo"), 0, True)
            gp_acconto.NTSSetParamCMB(oMenu, oApp.Tr(Me, 128649229126250005, "Acconto"), Acconti, "val", "cod")
            gp_qualita.NTSSetParamCMB(oMenu, oApp.Tr(Me, 128649229126250006, "Qualità uva"), Qualita, "val", "cod")
            ' The grade bounds use two decimals and a range of 0 to 99999999.
            gp_da.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128649229126250007, "Dal °"), "0.00", 8, 0, 99999999)
            gp_a.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128649229126250008, "Al °"), "0.00", 8, 0, 99999999)
            gp_prezzo.NTSSetParamNUM(oMenu, oApp.Tr(Me, 128649229126250009, "Prezzo"), "#,##0.0000", 10, 0, 99999999)

            edAnno.NTSSetParamZoom("")


            '***************************************************************************************
            '// SET di eventuali attributi dei controidati nel programma (es. solo lettura, visible= false, 
            '// forzatura dati obbligatori per il formato specifico ...)
            '***************************************************************************************

            ' gp_anno
            gp_anno.NTSSetRichiesto()
            ' gp_codart
            gp_codart.NTSSetRichiesto()
            ' gp_acconto
            gp_acconto.NTSSetRichiesto()
            ' Ordinamento consentito su tutte le colonne
            gp_anno.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            gp_anno.OptionsFilter.AllowFilter = True
            ' Non forzatura elementi chiave
            gp_anno.Enabled = False
            ' Readonly elementi chiave
            gp_anno.OptionsColumn.ReadOnly = True

            ' gp_codart
            gp_codart.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            gp_codart.OptionsFilter.AllowFilter = True

            ' gp_descr
            gp_descr.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            gp_descr.OptionsFilter.AllowFilter = False
            gp_descr.Enabled = False
            gp_descr.OptionsColumn.ReadOnly = True

            ' gp_acconto
            gp_acconto.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            gp_acconto.OptionsFilter.AllowFilter = True

            ' gp_qualita
            gp_qualita.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            gp_qualita.OptionsFilter.AllowFilter = False
            ' Nothing in this file enables gp_qualita again, so every new row takes its quality
            ' from cbQualitaUva.
            gp_qualita.Enabled = False
            gp_qualita.OptionsColumn.ReadOnly = True

            ' gp_da
            gp_da.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            gp_da.OptionsFilter.AllowFilter = False

            ' gp_a
            gp_a.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            gp_a.OptionsFilter.AllowFilter = False

            ' gp_prezzo
            gp_prezzo.OptionsColumn.AllowSort = DevExpress.Utils.DefaultBoolean.True
            gp_prezzo.OptionsFilter.AllowFilter = True

            ' The script hook runs last, so its changes override the settings made above.
            NTSScriptExec("InitControls", Me, Nothing)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try

    End Sub

    ''' <summary>
    ''' Order matters: controls are set up before Apri fills dsTabe, and a failed Apri closes the
    ''' form before anything is bound.
    ''' </summary>
    Public Overridable Sub FRM15ABPG_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            InitControls()

            If oCleTabe.Apri(DittaCorrente, dsTabe) = False Then
                Close()
                Exit Sub
            End If

            dcTabe.DataSource = dsTabe.Tables("HHPRZGRADO")
            ' AcceptChanges marks the freshly loaded rows as unchanged, so they start with no
            ' pending edits.
            dsTabe.AcceptChanges()

            grTabe.DataSource = dcTabe

            Dim tblAnnoCommerciale As New DataTable

            ' Reads the current commercial year (tb_escomp) from TABANAZ and uses it as the
            ' default year filter.
            oMenu.ValCodiceDb(DittaCorrente, DittaCorrente, "TABANAZ", "S", "", tblAnnoCommerciale, "", "", "")
            edAnno.Text = NTSCInt(tblAnnoCommerciale.Rows(0)("tb_escomp")).ToString()
            edCodart.Text = ""

            ' Index 0 gives each combo a value, so gp_acconto stays locked and the filter starts
            ' with advance "1" and quality "O".
            cbAcconto.SelectedIndex = 0
            cbQualitaUva.SelectedIndex = 0

            GctlSetRoules()

            ' A strParam starting with "NUOV;" opens a new row when inserts are allowed. Otherwise
            ' the text from the sixth character on is an article code, and the first matching row
            ' gets focus: for "ABCD;A100" the code is "A100".
            If oCallParams IsNot Nothing Then
                If Strings.Left(oCallParams.strParam, 5) = "NUOV;" Then
                    If grvTabe.NTSAllowInsert Then
                        dcTabe.MoveLast()
                        SendKeys.Send("{DOWN}")
                    End If
                ElseIf Mid(oCallParams.strParam, 6) <> "" Then
                    ' The search walks dcTabe, the filtered list, so a row hidden by the current
                    ' filter is never found.
                    For j As Integer = 0 To dcTabe.List.Count - 1
                        If CType(dcTabe(j), DataRowView)("gp_codart").ToString() = Mid(oCallParams.strParam, 6) Then
                            dcTabe.Position = j
                            Exit For
                        End If
                    Next
                End If
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try

    End Sub

    Public Overridable Sub FRM15ABPG_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try

            ' If the save is refused or fails, the close is cancelled so unsaved edits stay on
            ' screen.
            If Salva() = False Then
                e.Cancel = True
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15ABPG_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Disposal errors are ignored because the form is already closed.
            dcTabe.Dispose()
            dsTabe.Dispose()
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Year is always copied from the filter. Article, advance and quality are copied only when
    ''' their column is disabled, which happens when the filter fixes that value: with edCodart set
    ''' to "A100", gp_codart is disabled and the new row gets "A100".
    ''' </summary>
    Private Sub grvTabe_InitNewRow(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Grid.InitNewRowEventArgs) Handles grvTabe.InitNewRow
        Dim View As DevExpress.XtraGrid.Views.Grid.GridView

        View = CType(sender, DevExpress.XtraGrid.Views.Grid.GridView)
        View.SetRowCellValue(e.RowHandle, View.Columns.Item("gp_anno"), edAnno.Text)
        If Not gp_codart.Enabled Then
            View.SetRowCellValue(e.RowHandle, View.Columns.Item("gp_codart"), edCodart.Text)
        End If
        If Not gp_acconto.Enabled Then
            View.SetRowCellValue(e.RowHandle, View.Columns.Item("gp_acconto"), cbAcconto.SelectedValue)
        End If
        If Not gp_qualita.Enabled Then
            View.SetRowCellValue(e.RowHandle, View.Columns.Item("gp_qualita"), cbQualitaUva.SelectedValue)
        End If

    End Sub

    Public Overridable Sub grvTabe_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvTabe.NTSBeforeRowUpdate
        Try

            ' Blocks leaving a row whose save was refused or failed.
            If Salva() = False Then
                e.Allow = False
            End If

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub grvTabe_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTabe.NTSFocusedRowChanged
        Try

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick

        Try

            grvTabe.NTSNuovo("")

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
            ' If the grid does not remove the row, nothing is sent to the entity; otherwise
            ' Salva(True) saves the deletion at once.
            If grvTabe.NTSDeleteRigaCorrente(dcTabe, True, Nothing) = False Then Return

            oCleTabe.Salva(True)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try

            If grvTabe.NTSRipristinaRigaCorrenteBefore(dcTabe, True) = False Then Return

            ' Passes the filter along with Position, since Position indexes the filtered list and
            ' not the whole table.
            oCleTabe.Ripristina(dcTabe.Position, dcTabe.Filter)

            grvTabe.NTSRipristinaRigaCorrenteAfter()

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim CldP As New CLE__CLDP
        Dim NomeTabe As String = ""
        Dim oDatiOut As Object = Nothing

        Try

            NTSCallStandardZoom()

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try

    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Sends an F1 keystroke to open help.
        SendKeys.Send("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try
            ' The form closes only after a successful or unneeded save; the FormClosing check then
            ' runs Salva again.
            If Salva() = False Then Return

            Me.Close()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Returns False when the user cancels, the output check fails, the entity save fails or an
    ''' exception occurs. A No answer reverts the current row and still returns True, and so does
    ''' Abort.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        Dim bRet As Boolean = True

        Try

            ' Commits the value still being edited, so the row check below sees it.
            ValidaLastControl()

            Select Case grvTabe.NTSSalvaRigaCorrente(dcTabe, oCleTabe.RecordIsChanged, False)
                Case System.Windows.Forms.DialogResult.Yes
                    ' A failed check returns before the entity is asked to save.
                    If GctlControllaOutNotEqual() = False Then
                        Return False
                    End If

                    If Not oCleTabe.Salva(False) Then bRet = False
                Case System.Windows.Forms.DialogResult.No
                    oCleTabe.Ripristina(dcTabe.Position, dcTabe.Filter)
                Case System.Windows.Forms.DialogResult.Cancel
                    bRet = False
                Case System.Windows.Forms.DialogResult.Abort
            End Select

        Catch ex As Exception
            GestErr(ex, Me, "")
            bRet = False
        End Try

        Return bRet
    End Function

#Region " Gestione filtro "

    ''' <summary>
    ''' Builds the filter for dcTabe. Year 2023, article A100, advance S and quality B give "gp_anno
    ''' = 2023", then " AND gp_codart = " with CStrSQL of A100, and likewise for gp_acconto and
    ''' gp_qualita.
    ''' </summary>
    Public Overridable Sub FiltraGriglia()
        Dim strCMD As String

        Try

            strCMD = "gp_anno = " & edAnno.Text
            ' A string compare against "": true for any article text that is not blank after
            ' trimming.
            If edCodart.Text.Trim() > "" Then
                strCMD &= " AND gp_codart = " & CStrSQL(edCodart.Text)
            End If
            ' An index of -1 means no selection, and that condition is left out of the filter.
            If cbAcconto.SelectedIndex > -1 Then
                strCMD &= " AND gp_acconto = " & CStrSQL(cbAcconto.SelectedValue)
            End If
            If cbQualitaUva.SelectedIndex > -1 Then
                strCMD &= " AND gp_qualita = " & CStrSQL(cbQualitaUva.SelectedValue)
            End If

            dcTabe.Filter = strCMD

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub edAnno_ValidatedAndChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edAnno.ValidatedAndChanged
        FiltraGriglia()
    End Sub

    Public Overridable Sub edCodart_ValidatedAndChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles edCodart.ValidatedAndChanged
        FiltraGriglia()
    End Sub

    ''' <summary>
    ''' Checks a non-blank article code against ARTICO. An unknown code shows an error and clears
    ''' the field. xxCodart shows the description found, or empty.
    ''' </summary>
    Public Overridable Sub edCodart_Validating(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles edCodart.Validating
        Dim Descr As String
        Dim res As Boolean

        Try

            Descr = ""
            res = True

            If edCodart.Text.Trim() <> "" Then
                res = oCleTabe.ocldBase.ValCodiceDb(edCodart.Text, oCleTabe.strDittaCorrente, "ARTICO", "S", Descr, Nothing, "", "", "")
                If res = False Then
                    oApp.MsgBoxErr(oApp.Tr(Me, 128659597701562549, "Codice articolo |" & edCodart.Text & "| non corretto"))
                    edCodart.Text = ""
                    res = False
                End If
            End If
            xxCodart.Text = Descr

            ' Locks the grid's article column whenever the filter fixes an article, so
            ' grvTabe_InitNewRow fills it in instead.
            gp_codart.Enabled = (edCodart.Text.Trim() = "")
            gp_codart.OptionsColumn.ReadOnly = (edCodart.Text.Trim() <> "")

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub cbAcconto_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbAcconto.SelectedIndexChanged
        ' The advance column is editable only when no advance is selected in the filter; otherwise
        ' new rows take the combo's code.
        gp_acconto.Enabled = (cbAcconto.SelectedIndex < 0)
        gp_acconto.OptionsColumn.ReadOnly = (cbAcconto.SelectedIndex >= 0)

        FiltraGriglia()
    End Sub

    ''' <summary>
    ''' Only refilters the grid; gp_qualita stays locked whatever is selected.
    ''' </summary>
    Public Overridable Sub cbQualitaUva_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cbQualitaUva.SelectedIndexChanged
        FiltraGriglia()
    End Sub

#End Region

#End Region

End Class
