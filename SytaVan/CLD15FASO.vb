Imports System.Data.Common

''' <summary>
''' Data class of the members' invoices (BD15FASO, used by CLE15FASO): reads the invoice headers
''' (HHTESTATAFATTURE) for printing.
''' </summary>
Public Class CLD15FASO
	Inherits CLD__BASE

	''' <summary>
	''' dsOut gets table HHTESTATAFATTURE with the invoices of year Anno and advance Acconto of
	''' members DaSocio to ASocio, by member. False when there are none.
	''' </summary>
	Public Overridable Function LeggeFatture(ByVal strDitta As String, ByVal Anno As Integer, ByVal Acconto As String, _
											 ByVal DaSocio As Integer, ByVal ASocio As Integer, ByRef dsOut As DataSet) As Boolean
		Dim cn As DbConnection = Nothing
		Dim bRet As Boolean = False
		Try
			cn = ApriDB()
			If cn.State <> ConnectionState.Open Then cn.Open()
			Using cmd As DbCommand = cn.CreateCommand()
				cmd.CommandText = "SELECT * FROM hhtestatafatture WHERE codditt = @ditta AND ft_anno = @anno AND ft_acconto = @acconto" & _
								  " AND ft_codana BETWEEN @da AND @a ORDER BY ft_codana"
				Dim valori As Object() = {strDitta, Anno, Acconto, DaSocio, ASocio}
				Dim nomi As String() = {"@ditta", "@anno", "@acconto", "@da", "@a"}
				For i As Integer = 0 To nomi.Length - 1
					Dim p As DbParameter = cmd.CreateParameter()
					p.ParameterName = nomi(i)
					p.Value = valori(i)
					cmd.Parameters.Add(p)
				Next
				Dim dtt As New DataTable("HHTESTATAFATTURE")
				Using da As DbDataAdapter = GetFactory(CLE__APP.DBTIPO.GEN).CreateDataAdapter()
					da.SelectCommand = cmd
					da.Fill(dtt)
				End Using
				dsOut = New DataSet
				dsOut.Tables.Add(dtt)
				bRet = dtt.Rows.Count > 0
			End Using
		Catch ex As Exception
			CLN__STD.GestErr(ex, Me, "")
		Finally
			If cn IsNot Nothing Then cn.Close()
		End Try
		Return bRet
	End Function
End Class
