' Prints a register report in trial or final mode from company data that the CLE15HHRV entity
' prepares. Init loads the entity from a DLL and hooks its events, and Load then fills the default
' values and shows the date and row number of the last final print. Stampa has the entity fill
' temporary tables tagged with an instance id, runs the movements report and the summary report
' filtered on that id, then empties those tables and reads the last print fields again. The trial
' and final option handlers lock or unlock the start date and the report checkboxes. Init must run
' before Load, because every handler uses oMenu, oApp and oCleHhrv.
Imports SytaVan.CLN__STD
Imports SytaVan.CLS__STD
Imports SytaVan.CLE__CLDP
Imports SytaVan.CLE__APP

Partial Public Class FRM15HHRV
    Inherits FRM__CHIL

    ''' <summary>
    ''' Entity created in Init. Its lIITTrevi instance id tags the temporary rows that Stampa fills,
    ''' prints and then clears.
    ''' </summary>
    Public oCleHhrv As CLE15HHRV
    '--------------------------------------------
    Public oCallParams As CLE__CLDP
    Public dsNufo As DataSet
    ''' <summary>
    ''' Data source that Bindcontrols attaches to the form's controls.
    ''' </summary>
    Public dcNufo As New BindingSource
    Public Const bsDbAzienda As Boolean = False
    ''' <summary>
    ''' Backing fields for the read-only Moduli properties below. Only Moduli starts non-zero, and
    ''' nothing shown changes any of them.
    ''' </summary>
    Private Moduli_P As Integer = 512
    Private ModuliExt_P As Integer = 0
    Private ModuliSup_P As Integer = 0
    Private ModuliSupExt_P As Integer = 0
    Private ModuliPtn_P As Integer = 0
    Private ModuliPtnExt_P As Integer = 0

    ReadOnly Property Moduli() As Integer
        Get
            Return Moduli_P
        End Get
    End Property

    ReadOnly Property ModuliExt() As Integer
        Get
            Return ModuliExt_P
        End Get
    End Property

    ReadOnly Property ModuliSup() As Integer
        Get
            Return ModuliSup_P
        End Get
    End Property

    ReadOnly Property ModuliSupExt() As Integer
        Get
            Return ModuliSupExt_P
        End Get
    End Property

    ReadOnly Property ModuliPtn() As Integer
        Get
            Return ModuliPtn_P
        End Get
    End Property

    ReadOnly Property ModuliPtnExt() As Integer
        Get
            Return ModuliPtnExt_P
        End Get
    End Property

    ''' <summary>
    ''' Sets the defaults after InitControls, so each editor already has its format and range when
    ''' its text is assigned.
    ''' </summary>
    Public Overridable Sub FRM15HHRV_Load(sender As System.Object, e As System.EventArgs) Handles MyBase.Load
        'qui codice evento Load
        Try
            ' Starting values for VisDatiRvin, which returns the last final print date and row
            ' number in these variables.
            Dim vdData As Date = NTSCDate("01/01/1900")
            Dim vnNumero As Integer = 0

            Me.InitControls()

            CType(Me.edAnno, NTSTextBox).Text = Year(Today).ToString
            CType(Me.edDatini, NTSTextBox).Text = Today.ToString
            ' The end date defaults to 31/12/2099, so every movement from the start date onward is
            ' included.
            CType(Me.edDatfin, NTSTextBox).Text = "31/12/2099"
            CType(Me.edControllo, NTSTextBox).Text = ""


            ' The processed-record counter stays hidden, although Stampa still writes to it.
            Me.lbControllo.Visible = False
            CType(Me.edControllo, NTSTextBox).Visible = False

            ' Reserves the instance id once per form session. Stampa resets both temporary tables
            ' against this same id.
            oCleHhrv.lIITTrevi = oMenu.GetTblInstId("TTHHSTVR", False)

            ' If this changes the option, opStampa0_CheckedChanged fires and overwrites edDatini
            ' with today's short date.
            Me.opStampa0.Checked = True
            Me.ckMovimenti.Checked = True

            oCleHhrv.VisDatiRvin(vdData, vnNumero)

            CType(Me.edDtultreg, NTSTextBox).Text = vdData.ToShortDateString
            CType(Me.edNmultreg, NTSTextBox).Text = vnNumero.ToString

            ' Runs after all defaults are set, so it applies to the final control state.
            Me.GctlSetRoules()

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15HHRV_FormClosed(sender As System.Object, e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        Try
            'qui codice evento FormClosed

        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the entity is created and its own Init succeeds. A DLL load failure
    ''' shows an error first, while an entity Init failure leaves through Exit Function and returns
    ''' the default False with no message.
    ''' </summary>
    Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        oMenu = Menu
        oApp = oMenu.App

        oCallParams = Param

        ' Variabili standard 
        If Ditta <> "" Then
            Me.DittaCorrente = Ditta
        Else
            Me.DittaCorrente = oApp.Ditta
        End If
        Me.GctlTipoDoc = ""

        'Inizializzazione standard dei controlli
        Me.InitializeComponent()
        Me.MinimumSize = Me.Size

        Dim sErrore As String = ""


        Dim oClass As Object = Nothing
        If Not NTSIstanziaDll(oApp.ServerDir, oApp.NetDir, "BN15HHRV", "BE15HHRV", oClass, sErrore, False, "", "") Then
            oApp.MsgBoxErr(oApp.Tr(Me, 128589409211093750, "ERRORE in fase di creazione Entity:" & vbCrLf & "|" & sErrore & "|"))
            Return False
        End If
        oCleHhrv = DirectCast(oClass, CLE15HHRV)

        ' The handler is attached before the entity's Init, so events raised during initialization
        ' already reach the form.
        AddHandler oCleHhrv.RemoteEvent, AddressOf GestisciEventiEntity

        If Not oCleHhrv.Init(oApp, Me.NTSScript, oMenu.oCleComm, "TABANAZ", False, "", "") Then
            Exit Function
        End If
        Return True

    End Function

    ''' <summary>
    ''' Control setup sits between the two InitControlsBeginEndInit calls. The closing call runs
    ''' even when setup throws, because it is outside the Try.
    ''' </summary>
    Public Overridable Sub InitControls()

        Me.InitControlsBeginEndInit(Me, False)
        Try
            ' A missing or unreadable icon file is ignored, so the toolbar still works without
            ' glyphs.
            Try
                Me.tlbStrumenti.Glyph = Image.FromFile(oApp.ChildImageDir & "\options.png")
                Me.tlbStampa.Glyph = Image.FromFile(oApp.ChildImageDir & "\print.png")
                Me.tlbStampaVideo.Glyph = Image.FromFile(oApp.ChildImageDir & "\prnscreen.png")
                Me.tlbGuida.Glyph = Image.FromFile(oApp.ChildImageDir & "\help.png")
                Me.tlbEsci.Glyph = Image.FromFile(oApp.ChildImageDir & "\exit.png")
            Catch ex As Exception

            End Try

            opStampa0.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580312500, "Stampa prova"), "S")
            opStampa1.NTSSetParam(oMenu, oApp.Tr(Me, 128593816580312500, "Stampa definitiva"), "S")

            ckRiepilogo.NTSSetParam(oMenu, oApp.Tr(Me, 128644905943641169, "Riepilogo"), "S", "N")
            ckMovimenti.NTSSetParam(oMenu, oApp.Tr(Me, 128644905943641169, "Movimenti"), "S", "N")

            edDatini.NTSSetParam(oMenu, oApp.Tr(Me, 128644905942858714, "Dalla data"), False)
            edDatfin.NTSSetParam(oMenu, oApp.Tr(Me, 128644905943171696, "alla data"), False)

            ' The year accepts four digits, limited to the range 1900 to 2099.
            edAnno.NTSSetParam(oMenu, oApp.Tr(Me, 128370191678358000, "Anno competenza"), "0", 4, 1900D, 2099D)
            edNmultreg.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094012481, "Numero ultima riga stampata"), "#,##0")
            edDtultreg.NTSSetParam(oMenu, oApp.Tr(Me, 128230023094168482, "Data ultima stampa definitiva"), True)

            ' The script hook runs last, so a script can override any parameter set above.
            Me.NTSScriptExec("InitControls", Me, Nothing)


        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
        Me.InitControlsBeginEndInit(Me, True)
    End Sub

    ''' <summary>
    ''' Clears existing bindings first, so calling this again does not bind the same controls twice.
    ''' </summary>
    Public Overridable Sub Bindcontrols()

        Try
            Me.NTSFormClearDataBinding(Me)
            Me.NTSFormAddDataBinding(dcNufo, Me)

        Catch ex As Exception

            GestErr(ex, Me, "")
        End Try

    End Sub

    Public Overridable Sub tlbGuida_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbGuida.ItemClick
        ' Sends F1 so the toolbar button takes the same help path as the key.
        SendKeys.SendWait("{F1}")
    End Sub

    Public Overridable Sub tlbEsci_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbEsci.ItemClick
        Try

            Me.Close()

        Catch ex As Exception

            GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub tlbStampa_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampa.ItemClick
        Try

            ' The print button passes destination 1 and the preview button passes 0. ReportPEInit
            ' receives this value as nDestin.
            Call Stampa(1)

        Catch ex As Exception

            GestErr(ex, Me, "")
        End Try


    End Sub

    Public Overridable Sub tlbStampaVideo_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbStampaVideo.ItemClick
        Try

            Call Stampa(0)

        Catch ex As Exception

            GestErr(ex, Me, "")
        End Try

    End Sub

    Public Overridable Sub tlbImpostaStampante_ItemClick(ByVal sender As Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbImpostaStampante.ItemClick
        'qui codice evento ItemClick
        Try

            oMenu.ReportImposta(Me)

        Catch ex As Exception

            GestErr(ex, Me, "")
        End Try
    End Sub
    Public Overridable Sub tlbSbloccaMovimenti_ItemClick(ByVal sender As System.Object, ByVal e As DevExpress.XtraBars.ItemClickEventArgs) Handles tlbSbloccaMovimenti.ItemClick
        Try

            SbloccaMovimenti()

        Catch ex As Exception

            GestErr(ex, Me, "")
        End Try

    End Sub
    ''' <summary>
    ''' Asks for a date, checks it with IsDate and asks for confirmation defaulting to No. The
    ''' entity then releases movements already printed in final mode from that date. If the entity
    ''' returns False, this method shows no message.
    ''' </summary>
    Public Overridable Sub SbloccaMovimenti()
        Dim vdDatini As Date
        Dim sDatini As String
        Dim rit As DialogResult
        Dim TheAnswer As New InputBoxNew

        sDatini = TheAnswer.InputBoxNew("Inserire la data iniziale per lo sblocco dei movimenti", "Ripristino movimenti", "", "D", False)
        If IsDate(sDatini) Then
            ' The string is converted implicitly to a date. IsDate has already accepted it, so the
            ' conversion should succeed.
            vdDatini = sDatini
            rit = oApp.MsgBoxInfoYesNo_DefNo("Sbloccare i movimenti già stampati in definitiva dal " & vdDatini.ToShortDateString)
            If rit = Windows.Forms.DialogResult.Yes Then
                If oCleHhrv.SbloccaMovimenti(oApp.Ditta, vdDatini) Then
                    oApp.MsgBoxInfo("Movimenti ripristinati. " & _
                                    "Ricordarsi di correggere manualmente i progressivi.")
                End If
            End If
        Else
            oApp.MsgBoxErr("La stringa inserita non è una data valida.")
        End If


    End Sub

    ''' <summary>
    ''' The flow is: prepare the temporary data, run the selected reports, then always reach Pulizia
    ''' unless an exception occurs first.
    ''' </summary>
    Public Overridable Sub Stampa(ByVal nDestin As Integer)
        Dim vaStampe As Object
        Dim vnStampe As Integer = 0
        Dim sNomRep As String = ""
        Dim vnLiv As Integer = 0
        Dim sPathSE As String = ""
        Dim sPathRep As String = ""
        Dim vsLayout As String = ""
        Dim vsSelection As String = ""
        Dim sDatfin As String = ""
        Dim sProvadef As String = ""
        Dim vnTotale As Integer = 0
        Dim vnRecord As Integer = 0
        Dim vnParte As Integer = 0
        Dim vdData As Date = NTSCDate("01/01/1900")
        Dim vnNumero As Integer = 0


        Try
            ' Commits any pending edit, so the dates and year read below match what the user
            ' typed.
            Me.ValidaLastControl()

            lbStatus.Text = ""

            vsLayout = " "
            lbStatus.Text = "Elaborazione in corso ...."
            ' Lets the status label repaint before the long database work starts.
            Application.DoEvents()

            ' Both tables are cleared for this instance id, so rows left by an earlier run do not
            ' reach the reports.
            oMenu.ResetTblInstId("TTHHSTVI", False, oCleHhrv.lIITTrevi)
            oMenu.ResetTblInstId("TTHHSTVR", False, oCleHhrv.lIITTrevi)

            ' With neither option checked, sProvadef stays empty and the reports get an empty
            ' PROVADEF.
            If opStampa0.Checked Then
                sProvadef = "PROVA"
            End If
            If opStampa1.Checked Then
                sProvadef = "DEF"
            End If

            ' Reads the starting progressive for the current company where tb_coddibe is 1.
            ' NTSCInt turns the result into an integer, which is passed as PARTENZA.
            vnParte = NTSCInt(oCleHhrv.getCampoTabella("TABHHDIBE", "tb_progregvinif", "codditt = " & CStrSQL(oCleHhrv.strDittaCorrente) & " AND " & _
                                                        "tb_coddibe=1"))

            ' The entity fills the temporary data for the year and date range and returns the
            ' total and processed counts. For example, 40 and 38 display as "38 su 40".
            oCleHhrv.InserDatiTTHH0(sProvadef, NTSCInt(CType(edAnno, NTSTextBox).Text), CType(edDatini, NTSTextBox).Text, CType(edDatfin, NTSTextBox).Text, vnTotale, vnRecord)
            CType(edControllo, NTSTextBox).Text = vnRecord.ToString & " su " & vnTotale.ToString

            lbStatus.Text = "Stampa in corso ...."
            Application.DoEvents()

            sPathRep = "Reports1"
            If ckMovimenti.Checked Then
                ' The register flag picks which report file to use for each section.
                If oCleHhrv.PDB_RegistroTelematico Then
                    sNomRep = "BSVIRTEL.RPT"
                Else
                    sNomRep = "BSVIRVIN.RPT"
                End If
                vsSelection = ""
                ' Returns a two-dimensional array with one column per print job, counted from 1.
                ' Row 0 holds the job handle and row 2 the selection template. Nothing jumps
                ' straight to cleanup, so no later report prints.
                vaStampe = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15HHRV", sPathRep, " ", 0, nDestin, sNomRep, False, "Stampa Registro Vinificazione", False)
                If vaStampe Is Nothing Then GoTo Pulizia
                ' The filter on company and this instance id keeps the report to the rows inserted
                ' by this run.
                vsSelection = "{TTHHSTVI.codditt} = " & CStrSQL(oApp.Ditta) & " AND " & _
                                            "{TTHHSTVI.instid}=" & CStr(oCleHhrv.lIITTrevi)
                For vnStampe = 1 To UBound(vaStampe, 2)
                    vnLiv = oMenu.PESetSelectionFormula(NTSCInt(vaStampe(0, vnStampe)), _
                                              CrpeResolveFormula(Me, vaStampe(2, vnStampe), vsSelection))
                    ' passaggio Parametro
                    vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "DADATA", CStrSQL(CType(edDatini, NTSTextBox).Text))
                    vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "ADATA", CStrSQL(CType(edDatfin, NTSTextBox).Text))
                    vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "DESAZ", CStrSQL(UCase(oApp.Ditta)))
                    vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "PROVADEF", ConvStrRpt(sProvadef))
                    ' Always true at this point, because the whole block runs only when
                    ' ckMovimenti is checked.
                    If ckMovimenti.Checked Then
                        vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "PARTENZA", ConvStrRpt(vnParte.ToString))
                    End If

                    vnLiv = oMenu.ReportPEVai(NTSCInt(vaStampe(0, vnStampe)))
                Next
            End If

            sPathRep = "Reports2"
            ' The summary report reads the other temporary table, with the same parameters and
            ' filter scheme.
            If ckRiepilogo.Checked Then
                If oCleHhrv.PDB_RegistroTelematico Then
                    sNomRep = "BSVIRTER.RPT"
                Else
                    sNomRep = "BSVIRVIR.RPT"
                End If
                vsSelection = ""
                vaStampe = oMenu.ReportPEInit(oApp.Ditta, Me, "BS15HHRV", sPathRep, " ", 0, nDestin, sNomRep, False, "Stampa Registro Vinificazione", False)
                If vaStampe Is Nothing Then GoTo Pulizia
                vsSelection = "{TTHHSTVR.codditt} = " & CStrSQL(oCleHhrv.strDittaCorrente) & " AND " & _
                              "{TTHHSTVR.instid}=" & CStr(oCleHhrv.lIITTrevi)
                For vnStampe = 1 To UBound(vaStampe, 2)
                    vnLiv = oMenu.PESetSelectionFormula(NTSCInt(vaStampe(0, vnStampe)), _
                                              CrpeResolveFormula(Me, vaStampe(2, vnStampe), vsSelection))
                    ' passaggio Parametro
                    vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "DADATA", CStrSQL(CType(edDatini, NTSTextBox).Text))
                    vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "ADATA", CStrSQL(CType(edDatfin, NTSTextBox).Text))
                    vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "DESAZ", CStrSQL(UCase(oApp.Ditta)))
                    vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "PROVADEF", ConvStrRpt(sProvadef))
                    ' The summary gets PARTENZA only when the movements report was also selected.
                    If ckMovimenti.Checked Then
                        vnLiv = oMenu.PESetFormula(NTSCInt(vaStampe(0, vnStampe)), "PARTENZA", ConvStrRpt(vnParte.ToString))
                    End If
                    vnLiv = oMenu.ReportPEVai(NTSCInt(vaStampe(0, vnStampe)))
                Next
            End If

' Reached normally or by GoTo. Empties both temporary tables for this id, then reloads the last
' print date and number, so a final print shows its new values.
Pulizia:
            oCleHhrv.ResetTable("TTHHSTVR", "instid", oCleHhrv.lIITTrevi)
            oCleHhrv.ResetTable("TTHHSTVI", "instid", oCleHhrv.lIITTrevi)

            oCleHhrv.VisDatiRvin(vdData, vnNumero)

            CType(edDtultreg, NTSTextBox).Text = vdData.ToShortDateString
            CType(edNmultreg, NTSTextBox).Text = vnNumero.ToString

            lbStatus.Text = "Pronto"
            Application.DoEvents()

        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try
    End Sub

    ''' <summary>
    ''' Final mode starts from the last final print date, locks that date and forces both reports
    ''' on, so final prints follow one another without gaps.
    ''' </summary>
    Private Sub opStampa1_CheckedChanged(sender As Object, e As EventArgs) Handles opStampa1.CheckedChanged
        If opStampa1.Checked Then
            CType(edDatini, NTSTextBox).Text = CType(edDtultreg, NTSTextBox).Text
            edDatini.Enabled = False
            ckMovimenti.Checked = True
            ckMovimenti.Enabled = False
            ckRiepilogo.Checked = True
            ckRiepilogo.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Trial mode resets the start date to today and gives the date and report checkboxes back to
    ''' the user.
    ''' </summary>
    Private Sub opStampa0_CheckedChanged(sender As Object, e As EventArgs) Handles opStampa0.CheckedChanged
        If opStampa0.Checked Then
            CType(edDatini, NTSTextBox).Text = Today.ToShortDateString()
            CType(edDatini, NTSTextBox).Enabled = True
            ckMovimenti.Checked = True
            ckMovimenti.Enabled = True
            ckRiepilogo.Checked = True
            ckRiepilogo.Enabled = True
        End If
    End Sub
End Class
