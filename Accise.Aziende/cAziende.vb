Public Class cAziende
	Inherits Libreria.cTabella

	Public Sub New(vCN As SqlClient.SqlConnection)
		MyBase.New()
		MyBase.NomeTabella = "Aziende"
		Libreria.cDB.TrovaCampiTabella(vCN, MyBase.NomeTabella, MyBase.CampiTabella)
		ImpostaChiavePrimaria()
		ImpostaParametriSelect()
		ImpostaParametriInsert()
		ImpostaParametriUpdate()
		ImpostaParametriDelete()
		PreparaAdapter(vCN)
	End Sub

	Protected Overrides Sub ValoriParametriSelect(AncheZero As Boolean)
		' The filter parameter gets the same value on every read, whatever AncheZero holds.
		MyBase.cmdSel.Parameters("@AzCodaz").Value = ""
	End Sub

End Class
