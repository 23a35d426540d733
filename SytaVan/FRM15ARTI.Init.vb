' Declares the form's controls and brings it up, then reacts to events the entity raises. The
' fields hold labels, a text box, four grids with their views and columns, group boxes, and a tab
' control with six pages and panels. Init must run first: it stores the menu, the application and
' the call parameters, picks the Ditta value, and builds the components. GestisciEventiEntity
' splits a pipe-separated event string and matches the first ten characters of each part, so
' "VERIFICAUM" triggers PDB_VerificaUM.
Option Strict Off
Option Explicit On

Imports SytaVan.CLN__STD

Partial Public Class FRM15ARTI
	Inherits FRM__CHIL
	'------------------------
	'------------------------
	Public WithEvents lbXx_hhcodcolore As SytaVan.NTSLabel
	Public WithEvents lbAr_hhcodcolore As SytaVan.NTSLabel
	Public WithEvents edAr_hhcodzonaviticola As SytaVan.NTSTextBoxStr
	Public WithEvents lbXx_hhcodzonaviticola As SytaVan.NTSLabel
    Public WithEvents lbAr_hhcodzonaviticola As SytaVan.NTSLabel
    ''' <summary>
    ''' Each of the four grids below has its own grid view and columns; grPaesiProvenienza has two
    ''' columns, the other three have three each.
    ''' </summary>
    Public WithEvents grPraticheEnologiche As SytaVan.NTSGrid
    Public WithEvents grvPraticheEnologiche As SytaVan.NTSGridView
    Public WithEvents pe_codart As SytaVan.NTSGridColumn
    Public WithEvents pe_codhhpe As SytaVan.NTSGridColumn
    Public WithEvents xx_deshhpe As SytaVan.NTSGridColumn

    Public WithEvents grMenzioniTradizionali As SytaVan.NTSGrid
    Public WithEvents grvMenzioniTradizionali As SytaVan.NTSGridView
    Public WithEvents mt_codart As SytaVan.NTSGridColumn
    Public WithEvents mt_codhhmt As SytaVan.NTSGridColumn
    Public WithEvents xx_deshhmt As SytaVan.NTSGridColumn

    Public WithEvents grVarieta As SytaVan.NTSGrid
    Public WithEvents grvVarieta As SytaVan.NTSGridView
    Public WithEvents vr_codart As SytaVan.NTSGridColumn
    Public WithEvents vr_codhhvr As SytaVan.NTSGridColumn
    Public WithEvents xx_deshhvr As SytaVan.NTSGridColumn

    Public WithEvents grPaesiProvenienza As SytaVan.NTSGrid
    Public WithEvents grvPaesiProvenienza As SytaVan.NTSGridView
    Public WithEvents pp_codart As SytaVan.NTSGridColumn
    Public WithEvents pp_codhhpp As SytaVan.NTSGridColumn

    Public WithEvents pn15Gradi As SytaVan.NTSPanel
    Public WithEvents fm15Gradi1 As SytaVan.NTSGroupBox
    Public WithEvents fm15Gradi2 As SytaVan.NTSGroupBox
    Public WithEvents fm15Gradi3 As SytaVan.NTSGroupBox
    Public WithEvents fmTipoArt As SytaVan.NTSGroupBox
    Public WithEvents fmOpzioni As SytaVan.NTSGroupBox
    Public WithEvents fmAcciseDAA As SytaVan.NTSGroupBox

    ''' <summary>
    ''' Six panels and six tab pages are declared for this tab control, one pair per page.
    ''' </summary>
    Public WithEvents tsArti As SytaVan.NTSTabControl
    Public WithEvents pnTabpag1 As SytaVan.NTSPanel
    Public WithEvents pnTabpag2 As SytaVan.NTSPanel
    Public WithEvents pnTabpag3 As SytaVan.NTSPanel
    Public WithEvents pnTabpag4 As SytaVan.NTSPanel
    Public WithEvents pnTabpag5 As SytaVan.NTSPanel
    Public WithEvents pnTabpag6 As SytaVan.NTSPanel
    Public WithEvents NtsTabPage1 As SytaVan.NTSTabPage
    Public WithEvents NtsTabPage2 As SytaVan.NTSTabPage
    Public WithEvents NtsTabPage3 As SytaVan.NTSTabPage
    Public WithEvents NtsTabPage4 As SytaVan.NTSTabPage
    Public WithEvents NtsTabPage5 As SytaVan.NTSTabPage
    Public WithEvents NtsTabPage6 As SytaVan.NTSTabPage
    Public WithEvents tlbRecordCancella As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRecordRipristina As SytaVan.NTSBarButtonItem

    ''' <summary>
    ''' Returns True whenever it completes; an exception from any step propagates to the caller
    ''' instead.
    ''' </summary>
    Function Init(ByRef Menu As CLE__MENU, ByRef Param As CLE__CLDP, Optional ByVal Ditta As String = "", Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean
        '----------------------
        '-INIT STANDARD COSE UGUALI
        oMenu = Menu
        ' oApp must be set before the Ditta choice below, because the fallback reads oApp.Ditta.
        oApp = oMenu.App
        oCallParams = Param
        '
        If Ditta <> "" Then
            ' A non-empty Ditta argument takes precedence over the application's own value.
            DittaCorrente = Ditta
        Else
            DittaCorrente = oApp.Ditta
        End If
        GctlTipoDoc = "" 'porta i puntamenti al default oApp.CartellaDoc
        InitializeComponent()
        ' Runs after InitializeComponent, so the designer size becomes the smallest size the form
        ' can be resized to.
        MinimumSize = Size
        '
        Init = True
    End Function

    Public Overrides Sub GestisciEventiEntity(ByVal sender As Object, ByRef e As NTSEventArgs)
        '------------------------------
        Dim i As Integer = 0
        Dim aEvento() As String

        ' When this check fails, the base handler is skipped too.
        If IsMyThrowRemoteEvent() = False Then Exit Sub

        MyBase.GestisciEventiEntity(sender, e)

        Try
            ' For example "VERIFICAUM|X" passes this check and is split into "VERIFICAUM" and "X".
            If e.TipoEvento.Trim.Length < 10 Then Exit Sub

            aEvento = e.TipoEvento.Split("|"c)

            For i = 0 To aEvento.Length - 1
                ' Without this check, Substring would throw on short parts such as "X" and the
                ' loop would fall into the Catch.
                If aEvento(i).Length < 10 Then Continue For
                Select Case aEvento(i).Substring(0, 10)
                    Case "VERIFICAUM"
                        PDB_VerificaUM()
                    Case Else
                        'non faccio nulla
                End Select
            Next

        Catch ex As Exception
            ' The True argument is passed to GestError along with the application's error info and
            ' log file.
            GestError(ex, Me, "", oApp.InfoError, oApp.ErrorLogFile, True)
        End Try
    End Sub
End Class
