' Stand-in for the host's grid column (NTSGridColumn): a DevExpress GridColumn with the
' NTSSetParam* family (title, kind of value, length or range, zoom, required).
Partial Public Module CLN__STD
    Public Class NTSGridColumn
        Inherits DevExpress.XtraGrid.Columns.GridColumn

        Public Property NTSRepositoryComboBox As DevExpress.XtraEditors.Repository.RepositoryItem
        Public Property NTSRepositoryItemCheck As DevExpress.XtraEditors.Repository.RepositoryItem
        Public Property NTSRepositoryItemMemo As DevExpress.XtraEditors.Repository.RepositoryItem
        Public Property NTSRepositoryItemText As DevExpress.XtraEditors.Repository.RepositoryItem

        Public oMenu As CLE__MENU
        Public strTitolo As String = ""
        Public strTipo As String = ""
        Public nLunghezza As Integer = 0
        Public bVuotoOk As Boolean = True
        Public strFormato As String = ""
        Public dMin As Decimal = 0
        Public dMax As Decimal = 0
        Public nTabe As Integer = 0
        Public strZoom As String = ""
        Public bRichiesto As Boolean = False
        Public strCheckValue As String = ""
        Public strUnCheckValue As String = ""

        Private Sub Imposta(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal strTipoCol As String)
            oMenu = Menu
            strTitolo = strTit
            strTipo = strTipoCol
        End Sub

        Public Sub NTSSetParamSTR(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal nLen As Integer, Optional ByVal bVuoto As Boolean = True)
            Imposta(Menu, strTit, "STR")
            nLunghezza = nLen
            bVuotoOk = bVuoto
        End Sub

        Public Sub NTSSetParamNUM(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal strFormat As String,
                                  Optional ByVal nCifre As Integer = 0, Optional ByVal dMinimo As Decimal = 0, Optional ByVal dMassimo As Decimal = 0)
            Imposta(Menu, strTit, "NUM")
            strFormato = strFormat
            nLunghezza = nCifre
            dMin = dMinimo
            dMax = dMassimo
        End Sub

        Public Sub NTSSetParamDATA(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal bVuoto As Boolean)
            Imposta(Menu, strTit, "DATA")
            bVuotoOk = bVuoto
        End Sub

        Public Sub NTSSetParamNUMTabe(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal nTabella As Integer)
            Imposta(Menu, strTit, "NUM")
            nTabe = nTabella
        End Sub

        Public Sub NTSSetParamSTRTabe(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal nTabella As Integer, ByVal bVuoto As Boolean)
            Imposta(Menu, strTit, "STR")
            nTabe = nTabella
            bVuotoOk = bVuoto
        End Sub

        ''' <summary>A column whose values are chosen from dt (strDisplay shown, strValue kept).</summary>
        Public Sub NTSSetParamCMB(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal dt As DataTable, ByVal strDisplay As String, ByVal strValue As String)
            Imposta(Menu, strTit, "CMB")
            NTSRepositoryComboBox = New DevExpress.XtraEditors.Repository.RepositoryItemLookUpEdit With {.DataSource = dt, .DisplayMember = strDisplay, .ValueMember = strValue}
            ColumnEdit = NTSRepositoryComboBox
        End Sub

        Public Sub NTSSetParamCHK(ByVal Menu As CLE__MENU, ByVal strTit As String, ByVal strCheck As String, ByVal strUnCheck As String)
            Imposta(Menu, strTit, "CHK")
            strCheckValue = strCheck
            strUnCheckValue = strUnCheck
        End Sub

        Public Sub NTSSetParamZoom(Optional ByVal strNomeZoom As String = "")
            strZoom = strNomeZoom
        End Sub

        Public Sub NTSSetRichiesto()
            bRichiesto = True
        End Sub
    End Class
End Module
