' Lets the user pick an excise file and sign and send it through AcciseAuto.cFirmaFile, in either
' test or real mode. Init stores the menu, application, call parameters and company, then builds
' the form. Load sets the captions, puts today's date in the date field and clears the path. File
' selection starts in the folder from the single TABHHDIBE row with tb_coddibe = 1, or in
' oApp.AscDir otherwise. Sending first runs VerificaDatiFlusso, then runs cFirmaFile, passes its
' return message to oCleHhlc.ElaboraEsito and may open the log; oCleHhlc must be set by the caller
' first, since Init never assigns it.
Imports System
Imports System.Data
Imports System.IO

Partial Public Class FRM15HHFI

#Region " Inizializzazione "

    '' del menu
    Public oCleHhlc As CLE15HHLC
    '' dei parametri
    Public oCallParams As CLE__CLDP

    Public Sub New()
        MyBase.New()
    End Sub

    ''' <summary>
    ''' An empty Ditta falls back to the application's company. GctlTipoDoc is cleared before
    ''' InitializeComponent builds the controls, and the function always returns True.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        ' copia riferimenti ricevuti
        oMenu = Menu
        oApp = oMenu.App
        oCallParams = Param
        If Ditta <> "" Then
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If

        ' annullo categoria documento in uso
        GctlTipoDoc = ""

        ' inizializza il form
        InitializeComponent()

        ' The designer size becomes the smallest allowed size, so the window cannot shrink below
        ' its layout.
        Me.MinimumSize = Me.Size

        Return True

    End Function

#End Region

#Region "Inizializzazioni varie"

    ''' <summary>
    ''' Inizializza i tool e la barra del frmGen, nonche' i testi dei controlli della form
    ''' </summary>
    Public Overridable Sub InitControls()
        ' The closing InitControlsBeginEndInit call sits after the Try block, so it still runs
        ' when setting a caption throws, because that error is caught and reported.
        InitControlsBeginEndInit(Me, False)
        Try
            flpIE.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063099, "Layout"))

            edDataElaborazione.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063000, "Data elaborazione"), True)
            edFile.NTSSetParam(oMenu, oApp.Tr(Me, 128738065632063001, "Percorso file"), 100, True)

            NTSScriptExec("InitControls", Me, Nothing)
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
        InitControlsBeginEndInit(Me, True)

    End Sub
    ''' <summary>
    ''' Carica le cmb di ricerca
    ''' </summary>
    Public Overridable Sub CaricaCombo()
        Try

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub FRM15HH18_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            ' Captions are set before the field values. Default values are applied last, so only
            ' controls that are still empty receive them.
            CaricaCombo()
            InitControls()
            ' The short date follows the current culture's format.
            edDataElaborazione.Text = Date.Now.ToShortDateString()
            edFile.Text = ""
            GctlSetRoules()

            ' Applica il default value ai controlli vuoti del TabIndex minore
            GctlApplicaDefaultValue(False)
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

#End Region

#Region "Funzioni varie"

    Public Overridable Sub cmdCaricaArc_Click(sender As Object, e As EventArgs) Handles cmdCaricaArc.Click
        ' The question defaults to No; only an explicit Yes opens the file dialog.
        If oApp.MsgBoxInfoYesNo_DefNo("Selezionare file da firmare.") = DialogResult.Yes Then
            SelezioneFile()
        End If
    End Sub


    Public Overridable Sub SelezioneFile()
        Dim NomeFileSelezionato As String = ""

        Dim dtsParametri As New DataSet
        Dim CartellaAcciseAuto As String = oApp.AscDir
        ' verifica se c'è una cartella nei parametri
        ' Controlla tabella semplice TABHHDIBE
        If oCleHhlc.oCldHhlc.LeggiTabellaSemplice(oCleHhlc.strDittaCorrente, "TABHHDIBE", dtsParametri, False, "tb_coddibe = 1", "tb_coddibe") AndAlso dtsParametri.Tables("TABHHDIBE").Rows.Count = 1 Then
            CartellaAcciseAuto = CLN__STD.NTSCStr(dtsParametri.Tables(0).Rows(0)("tb_cartelladestinazione"))
        End If

        Using dlgOpen As New OpenFileDialog

            dlgOpen.CheckFileExists = True
            dlgOpen.CheckPathExists = True
            dlgOpen.AddExtension = True
            dlgOpen.DefaultExt = "C01"
            ' "*.C??" matches any extension made of C and two characters, such as C01. DefaultExt
            ' adds C01 when a name is typed without an extension.
            dlgOpen.Filter = "File Accise (*.Cnn)|*.C??|File|*"
            dlgOpen.InitialDirectory = CartellaAcciseAuto
            dlgOpen.Multiselect = False
            dlgOpen.ValidateNames = True
            dlgOpen.Title = "Selezionare il file da firmare"
            If dlgOpen.ShowDialog() = DialogResult.OK Then
                NomeFileSelezionato = dlgOpen.FileName
            End If

        End Using

        ' edFile changes only when the chosen path exists on disk; cancelling the dialog keeps the
        ' previous path.
        If System.IO.File.Exists(NomeFileSelezionato) Then
            edFile.Text = NomeFileSelezionato
        End If
    End Sub

    Private Sub cmdInvioProva_Click(sender As Object, e As EventArgs) Handles cmdInvioProva.Click
        Try
            ' False selects the "PROVA" mode of cFirmaFile; the real-send handler below passes
            ' True for "REALE".
            InvioFlusso(False)
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Private Sub cmdInvioReale_Click(sender As Object, e As EventArgs) Handles cmdInvioReale.Click
        Try
            InvioFlusso(True)
        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        End Try
    End Sub

    Public Overridable Sub InvioFlusso(InvioReale As Boolean)
        Try
            ' No message is needed here because VerificaDatiFlusso has already shown its own.
            If Not VerificaDatiFlusso() Then Exit Sub

            ' The mode string is passed along with the connection strings of oApp.DbAp and
            ' oApp.Db.
            Dim oFirmaFile As New AcciseAuto.cFirmaFile(IIf(InvioReale, "REALE", "PROVA").ToString, oApp.DbAp.Connect, oApp.Db.Connect)
            ' Ditta per la quale si esegue l'invio
            oFirmaFile.CodiceDitta = oCleHhlc.strDittaCorrente
            oFirmaFile.NomeFile = CLN__STD.NTSCStr(edFile.Text)
            ' Elabora l'invio
            oFirmaFile.PreparaInviaFile()

            ' analizza eventuali righe di errore per segnalarle nel file di log
            oCleHhlc.ElaboraEsito(oFirmaFile.MessaggioRitorno)

            ' If oCleHhlc flags errors after analysing the result, its log file is opened in
            ' Notepad.
            If oCleHhlc.LogError Then
                ' lancia il notepad con il file di log
                NTSProcessStart("notepad", oCleHhlc.LogFileName)
            End If

        Catch ex As Exception
            CLN__STD.GestErr(ex, Me, "")
        Finally
            ' The cursor is reset in Finally, so it returns to the default even when the send
            ' fails.
            Cursor = Cursors.Default
        End Try
    End Sub

    Public Overridable Function VerificaDatiFlusso() As Boolean

        ' The function name acts as the result and starts at True. Each failed check sets it to
        ' False, but the later checks still run, so one click can show several messages.
        VerificaDatiFlusso = True

        Dim dtsParametri As New DataSet

        Dim CartellaAcciseAuto As String

        If VerificaDatiFlusso Then

            Try
                ' Carica parametri accise (tabella semplice TABHHDIBE)
                If Not oCleHhlc.oCldHhlc.LeggiTabellaSemplice(oCleHhlc.strDittaCorrente, "TABHHDIBE", dtsParametri, False, "tb_coddibe = 1", "tb_coddibe") OrElse dtsParametri.Tables("TABHHDIBE").Rows.Count <> 1 Then
                    ' Messaggio: "Parametri accise non presenti in tabella dati generali. Non è possibile generare il documento EAD."
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475699, "Parametri accise non presenti in tabella dati generali. Non è possibile generare il documento EAD."))
                    VerificaDatiFlusso = False
                End If

                If Not File.Exists(CLN__STD.NTSCStr(edFile.Text)) Then
                    VerificaDatiFlusso = False
                    ' Messaggio: "Non è stato indicato un file da firmare."
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475706, "Non è stato indicato un file da firmare."))
                End If

                ' La posizione del DLL è definita con l'applicazione
                CartellaAcciseAuto = oApp.CmbDir
                ' The DLL location comes from oApp.CmbDir, not from the parameter table. Both the
                ' folder and AcciseAuto.DLL inside it must exist.
                If Not Directory.Exists(CartellaAcciseAuto) Then
                    VerificaDatiFlusso = False
                    oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475724, "Non è stata specificata la posizione del programma AcciseAuto.DLL. Non è possibile generare il file."))
                Else
                    Dim DllPath As String = Path.Combine(CartellaAcciseAuto, "AcciseAuto.DLL")
                    If Not File.Exists(DllPath) Then
                        VerificaDatiFlusso = False
                        oApp.MsgBoxInfo(oApp.Tr(Me, 128679568125475725, "Programma AcciseAuto.DLL non trovato. Non è possibile generare il file."))
                    End If
                End If

            Catch ex As Exception
                CLN__STD.GestErr(ex, Me, "")
                ' Any exception is reported and turns the result to False, so InvioFlusso stops
                ' before creating cFirmaFile.
                VerificaDatiFlusso = False
            End Try

        End If
    End Function

#End Region

End Class
