' Declares event-bound labels, text boxes, a check box and a button, and an Init routine that
' stores the caller's menu, application and parameters, sets DittaCorrente, builds the controls
' and fixes the minimum size.
Imports Bn__std
Imports DevExpress.Utils.CommonDialogs
Imports DevExpress.XtraEditors
Imports SytaVan.CLE__APP
Imports SytaVan.CLN__STD
Imports SytaVan.Public.SOLNONEX2
Imports AcciseAuto

Partial Public Class FRM15HH13
    Inherits FRM__CHIL

#Region "Variabili Private"

    Public WithEvents lbTrasportatoreCitta As SOLNONEXLabel
    Public WithEvents edNumeroFattura As SOLNONEXTextBoxStr
    Public WithEvents edNumeroDraft As SOLNONEXTextBoxStr
    Public WithEvents lbNumeroDraft As SOLNONEXLabel
    Public WithEvents ckCauzioneVariata As SOLNONEXCheckBox
    Public WithEvents cmdRientroSede As SOLNONEXButton
    Public WithEvents edImportoCauzione As SOLNONEXTextBoxNum
    Public WithEvents lbImportoCauzione As SOLNONEXLabel

#End Region

#Region "Routine Generali"

    ''' <summary>
    ''' Returns True on every path; oMenu is assigned first because oApp is read from it.
    ''' </summary>
    Public Function Init(ByRef Menu As CLE__MENU,
                         ByRef Param As CLE__CLDP,
                         Optional ByVal Ditta As String = "",
                         Optional ByRef SharedControls As CLE__EVNT = Nothing) As Boolean

        oMenu = Menu
        oApp = oMenu.App

        oCallParams = Param

        ' An empty Ditta, including the default, falls back to oApp.Ditta.
        If Ditta = "" Then
            DittaCorrente = oApp.Ditta
        Else
            DittaCorrente = Ditta
        End If

        GctlTipoDoc = ""

        InitializeComponent()

        ' Runs after InitializeComponent so that Size holds the designed size.
        MinimumSize = Size

        Return True

    End Function


#End Region


End Class
