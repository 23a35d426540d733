Partial Class FRM15HH13
    Inherits SytaVan.FRM__CHIL

    Public oCleHhlc As CLE15HHLC
    Public oCallParams As CLE__CLDP
    Public dsIE As System.Data.DataSet

    Public Sub New()
    End Sub

    'Form esegue l'override del metodo Dispose per pulire l'elenco dei componenti.
    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Richiesto da Progettazione Windows Form
    Private components As System.ComponentModel.IContainer

    Public WithEvents pnIE As SytaVan.SOLNONEXPanel
    Public WithEvents flpIE As SytaVan.SOLNONEXFlowLayoutPanel
    Public WithEvents fmParametri As SytaVan.SOLNONEXGroupBox
    Public WithEvents edDataElaborazione As SytaVan.SOLNONEXTextBoxData
    Public WithEvents lbDataElaborazione As SytaVan.SOLNONEXLabel
End Class
