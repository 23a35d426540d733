' Adds three extra search fields to the document search form: a D.A. number, a DRAFT number and a
' CMR number. InitControls runs the base setup, makes room for the fields in the top panel and
' labels them. After the base search runs, cmdRicerca_Click turns the filled fields into a prefix
' filter on the document list.
Imports System.Drawing.Color
Imports DevExpress.XtraEditors
Imports DevExpress.Utils.Menu
Imports SytaVan.CLN__STD
Imports SytaVan.CLS__STD
Imports SytaVan.CLN_MDSTRU
Imports SytaVan.CLN_MDMAIN

Partial Public Class FROVEFIDO
	Inherits SytaVan.FRMVEFIDO


    ''' <summary>
    ''' The base setup runs first, so the reference field it places already exists before the new
    ''' rows are positioned under it.
    ''' </summary>
    Public Overrides Sub InitControls()
        MyBase.InitControls()

        Me.InitControlsBeginEndInit(Me, False)
        Try

            'ITA: modifica per uk
            pnPage1_top.Height += 72
            fmPage1_top.Height += 72

            ' Each Top is derived from the row set just before it, so these steps must stay in
            ' this order.
            lbhhDAA.Top = lbRiferim.Top + 24
            edhhDAA.Top = edRiferim.Top + 24

            lbhhDA.Top = lbhhDAA.Top + 24
            edhhDA.Top = edhhDAA.Top + 24

            lbhhCMRNumero.Top = lbhhDA.Top + 24
            edhhCMRNumero.Top = edhhDA.Top + 24

            edhhDA.NTSSetParam(oMenu, oApp.Tr(Me, 129055174941790374, "Numero D.A."), 21, True)

            edhhDAA.NTSSetParam(oMenu, oApp.Tr(Me, 129055174941790375, "Numero DRAFT"), 21, True)

            edhhCMRNumero.NTSSetParam(oMenu, oApp.Tr(Me, 129055174941790378, "Numero CMR"), 21, True)

            tm_hhdaa.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129055174941790376, "Numero DRAFT"), 0, True)
            tm_hhda.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129055174941790377, "Numero D.A."), 0, True)
            tm_hhCMRNumero.NTSSetParamSTR(oMenu, oApp.Tr(Me, 129055174941790379, "Numero CMR"), 0, True)


        Catch ex As Exception
            GestErr(ex, Me, "")
        End Try

        Me.InitControlsBeginEndInit(Me, True)
    End Sub

    Public Overrides Sub cmdRicerca_Click(ByVal sender As Object, ByVal e As EventArgs)
        MyBase.cmdRicerca_Click(sender, e)
        Try

            Dim SQL As String = ""

            'ITA: modifica per uk
            If edhhDA.Text.Trim > "" Then
                ' For input "12", the text becomes "12*", matching any value that starts with 12.
                ' Input "12*" would give "12**", which the Replace turns back into "12*".
                SQL = "tm_hhda like " + CStrSQL(edhhDA.Text.Trim + "*").Replace("**", "*")
            End If
            If edhhDAA.Text.Trim > "" Then
                ' Conditions are joined with AND, so a row must match every field that is filled
                ' in.
                If SQL > "" Then SQL += " AND "
                SQL += "tm_hhdaa like " + CStrSQL(edhhDAA.Text.Trim + "*").Replace("**", "*")
            End If
            If edhhCMRNumero.Text.Trim > "" Then
                If SQL > "" Then SQL += " AND "
                SQL += "tm_hhCMRNumero like " + CStrSQL(edhhCMRNumero.Text.Trim + "*").Replace("**", "*")
            End If


            ' The filter is set only when the SEDOC table has rows.
            If dsSedo.Tables("SEDOC").Rows.Count > 0 Then dcSedo.Filter = SQL

        Catch ex As Exception
            GestErr(ex, Me, "")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
