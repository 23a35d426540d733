Imports SytaVan.CLN__STD

Partial Public Class CLDVEHHED
    ''' <summary>
    ''' EDIFACT MEA segment (measurement) of an invoice line, which Fatture writes after IMD for the
    ''' chain FARMAPRIME: the line's quantity (mm_quant, three decimals) in its unit (mm_ump, coded
    ''' as in CreaQTY1), e.g. MEA+PD+AAB+KGM:12.500'. Written for Fatture, which calls it.
    ''' </summary>
    Public Overridable Function CreaMEA(ByVal rw As DataRow) As String
        Try
            Dim Risp As String = "MEA+PD+AAB+"

            Select Case NTSCStr(rw("mm_ump"))
                Case "KG"
                    Risp &= "KGM"
                Case "LT"
                    Risp &= "LTR"
                Case "NR", "PZ"
                    Risp &= "PCE"
            End Select
            Risp &= ":" & NTSCDec(rw("mm_quant")).ToString("N3").Replace(".", "").Replace(",", ".")
            Risp &= "'"

            CreaMEA = Risp

        Catch ex As Exception
            GestErr(ex, Me, "")
            CreaMEA = ""
        End Try
    End Function
End Class
