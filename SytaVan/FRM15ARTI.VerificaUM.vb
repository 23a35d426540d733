' Keeps two parts of the article form in line with the current data. The selection handler enables
' or clears two edit fields and their labels. PDB_VerificaUM compares the category's unit of
' measure with the article's units on the current "artico" row (at dcArti.Position) and writes the
' result into lbVerificaUM.
Imports SytaVan.CLN__STD
Imports SytaVan.CLS__STD
Imports DevExpress.XtraEditors.Controls


Partial Public Class FRM15ARTI
	Inherits FRM__CHIL

#Region "Private Sub cbAr_hhtipovino_SelectedIndexChanged"

	Private Sub cbAr_hhtipovino_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbAr_hhtipovino.SelectedIndexChanged

		' The fields are enabled only when the selected value is exactly "S"; any other value, or
		' no selection, disables them.
		edAr_hhmetodospu.Enabled = cbAr_hhtipovino.SelectedValue = "S"
		lbAr_hhmetodospu.Enabled = cbAr_hhtipovino.SelectedValue = "S"
		edAr_hhnaturaspu.Enabled = cbAr_hhtipovino.SelectedValue = "S"
		lbAr_hhnaturaspu.Enabled = cbAr_hhtipovino.SelectedValue = "S"


		' Clearing the disabled fields means no stale value stays behind once they can't be
		' edited.
		If edAr_hhnaturaspu.Enabled = False Then
			edAr_hhnaturaspu.Text = ""
		End If

		If edAr_hhmetodospu.Enabled = False Then
			edAr_hhmetodospu.Text = ""
		End If

	End Sub

#End Region

	Public Overridable Sub PDB_VerificaUM()

		lbVerificaUM.Text = ""

		' Uppercasing every unit, and mapping "LT"/"GR" to "L"/"G", lets category "L" match an
		' article unit of "lt".
		Dim MyUmCat As String = NTSCStr(dsArti.Tables("artico").Rows(dcArti.Position).item("xx_hhunmiscate")).ToUpper
		Dim MyUmArt As String = NTSCStr(dsArti.Tables("artico").Rows(dcArti.Position).item("ar_unmis")).ToUpper
		If MyUmArt = "LT" Then
			MyUmArt = "L"
		End If
		If MyUmArt = "GR" Then
			MyUmArt = "G"
		End If

		Dim MyUmArt2 As String = NTSCStr(dsArti.Tables("artico").Rows(dcArti.Position).item("ar_unmis2")).ToUpper
		If MyUmArt2 = "LT" Then
			MyUmArt2 = "L"
		End If
		If MyUmArt2 = "GR" Then
			MyUmArt2 = "G"
		End If
		Dim MyUmConf As String = NTSCStr(dsArti.Tables("artico").Rows(dcArti.Position).item("ar_confez2")).ToUpper
		If MyUmConf = "LT" Then
			MyUmConf = "L"
		End If
		If MyUmConf = "GR" Then
			MyUmConf = "G"
		End If


		' The cases are checked in order: principal unit, then package, then secondary. If more
		' than one matches, the first wins. An empty category leaves the label blank.
		Select Case MyUmCat
			Case ""
				lbVerificaUM.Text = ""
			Case MyUmArt
				lbVerificaUM.Text = String.Format("La categoria scelta prevede l'unità di misura {0} presente sull'articolo come UM principale.", MyUmCat)
			Case MyUmConf
				' "N3" shows three decimals, so a multiplier of 6 shows as 6.000, or as 6,000
				' under Italian settings.
				lbVerificaUM.Text = String.Format("La categoria scelta prevede l'unità di misura {0} presente sull'articolo come UM confezione con moltiplicatore {1}", MyUmCat, NTSCDec(dsArti.Tables("artico").Rows(dcArti.Position).item("ar_qtacon2")).ToString("N3"))
			Case MyUmArt2
				lbVerificaUM.Text = String.Format("La categoria scelta prevede l'unità di misura {0} presente sull'articolo come UM secondaria con divisore {1}", MyUmCat, NTSCDec(dsArti.Tables("artico").Rows(dcArti.Position).item("ar_conver")).ToString("N3"))
			Case Else
				lbVerificaUM.Text = String.Format("La categoria scelta prevede l'unità di misura {0}: una delle UM dell'articolo (principale, secondaria o confezione) deve corrispondere.", MyUmCat)
		End Select

	End Sub


End Class
