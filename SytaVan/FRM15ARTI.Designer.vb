Imports DevExpress.XtraBars
Imports DevExpress.XtraEditors
Partial Class FRM15ARTI
    Inherits SytaVan.FRM__CHIL

    Public dsArti As New DataSet
    Public dcArti As New BindingSource
    Public dcPraticheEnologiche As New BindingSource
    Public dcMenzioniTradizionali As New BindingSource
    Public dcVarieta As New BindingSource
    Public dcPaesiProvenienza As New BindingSource

    <System.Diagnostics.DebuggerNonUserCode()> _
    Public Sub New()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Public WithEvents vr_percentuale As NTSGridColumn
    Public WithEvents lbVerificaUM As NTSLabel
    Public WithEvents edAr_hhtrattamento As NTSTextBoxStr
    Public WithEvents lbXx_hhtrattamento As NTSLabel
    Public WithEvents lbAr_hhtrattamento As NTSLabel
    Public WithEvents edAr_hhmetodoPE As NTSTextBoxStr
    Public WithEvents lbXx_hhmetodoPE As NTSLabel
    Public WithEvents lbAr_hhmetodoPE As NTSLabel
    Public WithEvents edAr_hhgginvecchiam As NTSTextBoxNum
    Public WithEvents NtsLabel2 As NTSLabel
    Public WithEvents edAr_hhgradacid As NTSTextBoxNum
    Public WithEvents fmIdTelematico As NTSGroupBox
    Public WithEvents edAr_hhidtelematico As NTSTextBoxStr
    Public WithEvents NtsBarManager1 As SytaVan.NTSBarManager
    Public WithEvents barDockControlTop As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlBottom As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlLeft As DevExpress.XtraBars.BarDockControl
    Public WithEvents barDockControlRight As DevExpress.XtraBars.BarDockControl
    Public WithEvents tlbMain As SytaVan.NTSBar
    Public WithEvents tlbSalva As SytaVan.NTSBarButtonItem
    Public WithEvents tlbRipristina As SytaVan.NTSBarButtonItem
    Public WithEvents tlbGuida As SytaVan.NTSBarButtonItem
    Public WithEvents tlbEsci As SytaVan.NTSBarButtonItem
    Public WithEvents cbAr_hhtipoart As NTSComboBox
    Public WithEvents cbAr_hhgruppouva As NTSComboBox
    Public WithEvents cbAr_hhvalorizz As NTSComboBox
    Public WithEvents cbAr_hhtipovino As NTSComboBox
    Public WithEvents edAr_hhlitri As NTSTextBoxNum
    Public WithEvents edAr_hhmetodospu As NTSTextBoxStr
    Public WithEvents edAr_hhnaturaspu As NTSTextBoxStr
    Public WithEvents edAr_hhcodconf As NTSTextBoxStr
    Public WithEvents edAr_hhcodviti As NTSTextBoxNum
    Public WithEvents lbXx_hhcodviti As NTSLabel
    Public WithEvents edAr_hhcoddenom As NTSTextBoxNum
    Public WithEvents lbXx_hhcoddenom As NTSLabel
    Public WithEvents edAr_hhgradomin As NTSTextBoxNum
    Public WithEvents edAr_hhresa As NTSTextBoxNum
    Public WithEvents edAr_hhpercsupdoc As NTSTextBoxNum
    Public WithEvents edAr_hhartsupero As NTSTextBoxStr
    Public WithEvents lbXx_hhartsupero As NTSLabel
    Public WithEvents edAr_hhzonadoc As NTSTextBoxStr
    Public WithEvents edAr_hhalboiscrizione As NTSTextBoxStr
    Public WithEvents edAr_hhtipovinificazione As NTSTextBoxStr
    Public WithEvents edAr_hhseriedocgini As NTSTextBoxStr
    Public WithEvents edAr_hhseriedocgfin As NTSTextBoxStr
    Public WithEvents edAr_hhnumerodocgini As NTSTextBoxNum
    Public WithEvents edAr_hhnumerodocgfin As NTSTextBoxNum
    Public WithEvents edAr_hhcpa As NTSTextBoxStr
    Public WithEvents lbXx_hhNC As NTSLabel
    Public WithEvents edAr_hhtaric As NTSTextBoxStr
    Public WithEvents edAr_hhcadd As NTSTextBoxStr
    Public WithEvents edAr_hhcodcont As NTSTextBoxNum
    Public WithEvents lbXx_hhcodcont As NTSLabel
    Public WithEvents lbAr_hhlitri As NTSLabel
    Public WithEvents lbAr_hhmetodospu As NTSLabel
    Public WithEvents lbAr_hhnaturaspu As NTSLabel
    Public WithEvents lbAr_hhcodconf As NTSLabel
    Public WithEvents lbAr_hhcodviti As NTSLabel
    Public WithEvents lbAr_hhcoddenom As NTSLabel
    Public WithEvents lbAr_hhgradomin As NTSLabel
    Public WithEvents lbAr_hhresa As NTSLabel
    Public WithEvents lbAr_hhpercsupdoc As NTSLabel
    Public WithEvents lbAr_hhartsupero As NTSLabel
    Public WithEvents lbAr_hhzonadoc As NTSLabel
    Public WithEvents lbAr_hhalboiscrizione As NTSLabel
    Public WithEvents lbAr_hhtipovinificazione As NTSLabel
    Public WithEvents lbAr_hhseriedocgini As NTSLabel
    Public WithEvents lbAr_hhseriedocgfin As NTSLabel
End Class
