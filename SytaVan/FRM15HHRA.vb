' A grid form lets the user maintain records of the TABHHRA table for one company: a numeric code,
' a description, an address, a postal code, a locality and a province. Init must run before the
' form loads. It sets DittaCorrente, creates the BN15HHRA/BE15HHRA entity and initializes it. On
' Load, InitControls configures the controls, and the entity's Apri fills dsHhra, which reaches
' the grid through dcTabe. Every write goes through Salva, which confirms or discards the current
' row. Closing, leaving an edited row, printing and exiting all call Salva first and stop when it
' returns False.
Imports SytaVan.CLN__STD
Imports SytaVan.CLN__STR
Imports SytaVan.NTSValuta
Imports SytaVan.CLN__ZOOM
Imports SytaVan.CLN__DBMS

Public Class FRM15HHRA
    Inherits SytaVan.FRM__CHIL

    '-----------------------------------
    '--    STANDARD SYTAVAN    --
    '-----------------------------------

    Private Moduli_P As Integer = 512
    ''' <summary>
    ''' Only Moduli_P is nonzero. The other module values stay zero and are exposed unchanged by the
    ''' read-only properties below.
    ''' </summary>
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
    ''' <summary>
    ''' The entity is created in Init. Opening, saving, deleting and restoring data are all
    ''' delegated to it.
    ''' </summary>
    Public oCleHhra As CLE15HHRA
    ''' <summary>
    ''' Load reads strParam from these parameters. A value starting with "NUOV;" asks for a new row.
    ''' Otherwise, any text from the sixth character on is a code to position the grid on.
    ''' </summary>
    Public oCallParams As CLE__CLDP
    '------------------------------------------------
    '-- CAMPI DELLA MASCHERA
    '------------------------------------------------
    Public dsHhra As DataSet
    ''' <summary>
    ''' Sits between the TABHHRA table of dsHhra and the grid. Its Position and Filter are passed to
    ''' the entity's Ripristina.
    ''' </summary>
    Public dcTabe As New BindingSource


    ''' <summary>
    ''' Returns False when the entity cannot be created or its own Init fails. Load uses oCleHhra
    ''' and DittaCorrente, which are set here, so this must be called before the form is shown.
    ''' </summary>
    Public Function Init(ByRef Menu As SytaVan.CLE__MENU, ByRef Param As SytaVan.CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As SytaVan.CLE__EVNT = Nothing) As Boolean

        ' ------------------------------------------------------------------------
        ' ASSEGNAZIONI STANDARD
        ' ------------------------------------------------------------------------
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param

        ' An empty Ditta falls back to the application's company. For example, Init(menu, params)
        ' with no Ditta uses oApp.Ditta.
        If Ditta <> "" Then      'se specificata la ditta è quella
            DittaCorrente = Ditta
        Else                'altrimenti è quella dell'applicazione
            DittaCorrente = oApp.Ditta
        End If

        GctlTipoDoc = ""

        ' ------------------------------------------------------------------------
        ' CARICAMENTO ENTITA' E MAPPATURA DB
        ' ------------------------------------------------------------------------
        InitializeComponent()
        ' Taken after InitializeComponent, so the designed size becomes the smallest size the user
        ' can shrink the form to.
        MinimumSize = Size
        Dim strErr As String = ""
        Dim objEnt As Object = Nothing
        ' Creates the entity dynamically by name into objEnt. On failure, strErr holds the reason,
        ' which the message shows between pipe characters.
        If NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHRA", "BE15HHRA", objEnt, strErr, False, "", "") = False Then
            oApp.MsgBoxErr(oApp.Tr(Me, 127791222114375121, "ERRORE in fase di creazione Entity:" + vbCrLf + _
                        "|" + strErr + "|"))
            Return False
        End If
        ' assegnazione della INTERFACCIA
        oCleHhra = objEnt
        ' The handler is attached before the entity's Init, so events raised during that Init
        ' already reach GestisciEventiEntity.
        AddHandler oCleHhra.RemoteEvent, AddressOf GestisciEventiEntity

        If (oCleHhra.Init(oApp, oScript, oMenu.oCleComm, "TABHHRA", False, "", "") = False) Then Return False

        Return True
    End Function
    Public Overridable Sub InitControls()
        Try
            ' Setting the toolbar images sits in its own Try with an empty Catch, so a failure
            ' loading an image does not skip the field setup below.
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
            '------------------------------------------------------------------------
            ' PARAMETRI CAMPI - codice specifico procedura
            '------------------------------------------------------------------------
            grvTabe.NTSSetParam(oMenu, oApp.Tr(Me, 128230023168975422, "Griglia centri di raccolta"))

            ' The code is numeric, while description and address fields are strings with maximum
            ' lengths of 30, 50, 5, 50 and 2. Code and description are then marked as required.
            tb_codhhra.NTSSetParamNUM(oMenu, "Codice centro di raccolta", "0", 4, 0, 9999)
            tb_deshhra.NTSSetParamSTR(oMenu, oApp.Tr(Me, 128230023167465768, "Descrizione"), 30, False)
            tb_indir.NTSSetParamSTR(oMenu, "Indirizzo", 50, True)
            tb_cap.NTSSetParamSTR(oMenu, "CAP", 5, True)
            tb_local.NTSSetParamSTR(oMenu, "Località", 50, True)
            tb_prov.NTSSetParamSTR(oMenu, "Provincia", 2, True)

            tb_codhhra.NTSSetParamZoom("")
            tb_codhhra.NTSSetRichiesto()

            tb_deshhra.NTSSetRichiesto()

            '------------------------------------------------------------------------
            ' ESECUZIONE DI SCRIPT PREDEFINITI - codice specifico procedura
            '------------------------------------------------------------------------
            NTSScriptExec("InitControls", Me, Nothing)

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub FRM15HHRA_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            InitControls()

            ' Apri fills dsHhra for the current company. If it fails, the form closes at once
            ' without binding anything.
            If oCleHhra.Apri(DittaCorrente, dsHhra) = False Then
                Close()
                Return
            End If
            dcTabe.DataSource = dsHhra.Tables("TABHHRA")
            ' Marks every loaded row as unchanged before the grid is bound, so its row states
            ' start clean.
            dsHhra.AcceptChanges()
            grTabe.DataSource = dcTabe

            GctlSetRoules()

            If Not oCallParams Is Nothing Then
                ' With "NUOV;", the form goes to the last row and sends a DOWN key to start a new
                ' row, but only if the grid allows inserts. With "abcd;12", Mid from position 6
                ' gives "12", and the loop looks for that code.
                If Strings.Left(oCallParams.strParam, 5) = "NUOV;" Then
                    If grvTabe.NTSAllowInsert = True Then
                        dcTabe.MoveLast()
                        SendKeys.Send("{DOWN}")
                    End If
                ElseIf Mid(oCallParams.strParam, 6) <> "" Then
                    Dim nIndex As Integer
                    For nIndex = 0 To dcTabe.List.Count - 1
                        ' Compares as text, so "12" matches a code of 12 but "012" does not. If no
                        ' row matches, the position is left unchanged.
                        If CType(dcTabe.Item(nIndex), System.Data.DataRowView)("tb_codhhra").ToString = Mid(oCallParams.strParam, 6) Then
                            dcTabe.Position = nIndex
                            Exit For
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub FRM15HHRA_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' Closing is cancelled whenever Salva returns False, for example when the user picks
            ' Cancel or the entity's save fails.
            If Salva() = False Then e.Cancel = True
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub FRM15HHRA_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            ' Any error while disposing is swallowed, since the form is already closed.
            dcTabe.Dispose()
            dsHhra.Dispose()
        Catch
        End Try
    End Sub
    Public Overridable Sub grvTabe_NTSBeforeRowUpdate(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.RowAllowEventArgs) Handles grvTabe.NTSBeforeRowUpdate
        Try
            ' Keeps the focus on the edited row when Salva returns False.
            If Salva() = False Then e.Allow = False
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub grvTabe_NTSFocusedRowChanged(ByVal sender As Object, ByVal e As DevExpress.XtraGrid.Views.Base.FocusedRowChangedEventArgs) Handles grvTabe.NTSFocusedRowChanged
        Try
            ' A nonzero code means an existing row, whose key is locked. For code 0, as on a new
            ' row, GctlSetVisEnab decides the field's state.
            If NTSCInt(grvTabe.GetFocusedRowCellValue(tb_codhhra).ToString().Trim()) <> 0 Then
                tb_codhhra.Enabled = False
            Else
                GctlSetVisEnab(tb_codhhra, False)
            End If
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbNuovo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbNuovo.ItemClick
        Try
            grvTabe.NTSNuovo("")
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbSalva_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSalva.ItemClick
        Try
            Salva()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbCancella_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbCancella.ItemClick
        Try
            ' Removes the focused row. Only when that succeeds is the deletion persisted with
            ' Salva(True).
            If grvTabe.NTSDeleteRigaCorrente(dcTabe, True, Nothing) = False Then Exit Sub
            oCleHhra.Salva(True)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbRipristina_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbRipristina.ItemClick
        Try
            ' NTSRipristinaRigaCorrenteBefore can stop the restore. Otherwise the entity restores
            ' the row at dcTabe's position, and the grid is then repositioned.
            If grvTabe.NTSRipristinaRigaCorrenteBefore(dcTabe, True) = False Then Exit Sub

            ' Dichiara al sistema il ripristino
            oCleHhra.Ripristina(dcTabe.Position, dcTabe.Filter)

            ' Esegue il posizionamento dei dati a video dopo il ripristino
            grvTabe.NTSRipristinaRigaCorrenteAfter()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbZoom_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbZoom.ItemClick
        Dim oCleParams As New CLE__CLDP
        Dim strRitorno As String = ""
        Dim oRitorno As Object = Nothing

        Try
            ' Opens the standard zoom lookup for the current field.
            NTSCallStandardZoom()

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try
            ' Resolves any pending edit through Salva before printing. A refusal or cancel means
            ' no report is produced.
            If Salva() = False Then Exit Sub
            Stampa(1)                   ' stampa su stampante diretta
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try
            If Salva() = False Then Exit Sub
            Stampa(0)                   ' stampa su video
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Help is opened by sending an F1 keystroke to the form.
        SendKeys.Send("{F1}")
    End Sub
    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        'Chiudo il programma
        Try
            ' The form is closed only after pending changes are saved or discarded. When the form
            ' closes, FormClosing calls Salva again.
            If Salva() = False Then Exit Sub
            Close()
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        Try
            oMenu.ReportImposta(Me)
        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub
    ''' <summary>
    ''' NTSSalvaRigaCorrente asks how to handle the current row, using the entity's change flag. On
    ''' Yes, the form runs the output checks and then the entity save. On No, the row is restored
    ''' and the result is True. Cancel returns False. Abort returns True without any action. An
    ''' exception returns False.
    ''' </summary>
    Public Overridable Function Salva() As Boolean
        Try
            ' Commits the value still being edited in the focused control, so that RecordIsChanged
            ' reflects it before the row is judged.
            ValidaLastControl()

            Select Case grvTabe.NTSSalvaRigaCorrente(dcTabe, oCleHhra.RecordIsChanged, False)
                Case DialogResult.Yes
                    If GctlControllaOutNotEqual() = False Then Return False

                    ' Salvataggio
                    If oCleHhra.Salva(False) = False Then Return False
                Case DialogResult.No
                    ' Dichiara al sistema il ripristino
                    oCleHhra.Ripristina(dcTabe.Position, dcTabe.Filter)
                Case DialogResult.Cancel
                    Return False
                Case DialogResult.Abort
            End Select

            Salva = True

        Catch ex As Exception
            GestErr(ex, Me, "")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The callers pass nDestin 1 for the printer and 0 for the screen.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        ' STAMPA DEL DOCUMENTO
        Dim nResult As Integer = 0
        Dim strSel As String = ""

        Try
            ' The report is limited to the form's company, DittaCorrente. The value is wrapped
            ' in single quotes inside the formula.
            strSel = "{tabhhra.codditt} = '" + DittaCorrente + "'"

            ' Returns Nothing when the report cannot be prepared, and the method then ends
            ' silently. Otherwise objStp is a two-dimensional array with one column per report.
            Dim objStp As Object = oMenu.ReportPEInit(DittaCorrente, Me, "BS15HHRA", "Reports1", " ", 0, nDestin, "BSVICERA.RPT", False, "Centri di raccolta", False)
            If objStp Is Nothing Then Exit Sub

            ' Columns start at 1. For each one, row 0 holds the report handle and row 2 holds its
            ' own formula.
            For I As Integer = 1 To UBound(objStp, 2)
                ' CrpeResolveFormula combines the report's formula with strSel. ReportPEVai then
                ' sends that report to the destination chosen by nDestin.
                nResult = oMenu.PESetSelectionFormula(NTSCInt(CType(objStp, Array).GetValue(0, I)), CrpeResolveFormula(Me, CStr(CType(objStp, Array).GetValue(2, I)), strSel))
                nResult = oMenu.ReportPEVai(NTSCInt(CType(objStp, Array).GetValue(0, I)))
            Next

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

End Class
