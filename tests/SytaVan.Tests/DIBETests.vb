Imports SytaVan
Imports Xunit

''' <summary>CLE15DIBE (+ CLD15DIBE, written for it): the company's general data TABHHDIBE.
''' The form FRM15DIBE holds only its controls' properties (no layout, start or logic).</summary>
Public Class DIBETests
    ''' <summary>
    ''' Collects the messages of events whose TipoEvento is empty. xUnit builds a fresh instance for
    ''' each test, so the list always starts empty.
    ''' </summary>
    Private lMsg As New List(Of String)

    Private Function DatiGenerali(ByRef ds As DataSet) As CLE15DIBE
        ' Seeds two document types to decode and one general-data record, code 1, whose tb_codfiem
        ' points to type 1.
        Dim o As CLE15DIBE = Entita(Of CLE15DIBE)("BE15DIBE", "TABHHDIBE",
            "INSERT INTO tabhhtd (codditt, tb_codhhtd, tb_deshhtd) VALUES ('PROVA', 1, 'Fattura emessa'), ('PROVA', 2, 'Fattura ricevuta')",
            "INSERT INTO tabhhdibe (codditt, tb_coddibe, tb_codfiem, tb_codacc) VALUES ('PROVA', 1, 1, 'IT00ABC12345')")
        AddHandler o.RemoteEvent, Sub(s As Object, ByRef e As NTSEventArgs) If e.TipoEvento = "" Then lMsg.Add(e.Message)
        Assert.True(o.File_Apri("PROVA", ds))
        Return o
    End Function

    <Fact>
    Public Sub ApriCambiaSalva()
        Dim ds As DataSet = Nothing
        Dim o As CLE15DIBE = DatiGenerali(ds)
        Dim r As DataRow = ds.Tables("TABHHDIBE").Rows(0)
        Assert.Equal("Fattura emessa", r("xx_codfiem"))
        ' Changing the code refreshes its xx_ description at once, before any save.
        r("tb_codfiri") = 2
        Assert.Equal("Fattura ricevuta", r("xx_codfiri"))
        Assert.True(o.RecordIsChanged())
        Assert.True(o.File_Aggiorna(False))
        ' Compared as Long because the value comes back as a 64-bit integer, and Assert.Equal on
        ' objects also compares their types.
        Assert.Equal(2L, Valore(o, "SELECT tb_codfiri FROM tabhhdibe WHERE codditt = 'PROVA' AND tb_coddibe = 1"))
        Assert.Empty(lMsg)
    End Sub

    <Fact>
    Public Sub CodiciControllati()
        Dim ds As DataSet = Nothing
        Dim o As CLE15DIBE = DatiGenerali(ds)
        Dim dt As DataTable = ds.Tables("TABHHDIBE")
        dt.Rows(0)("tb_codddtem") = 9                 ' no document type 9: refused
        ' A code with no matching document type is set back to null and produces the first message
        ' checked below.
        Assert.True(IsDBNull(dt.Rows(0)("tb_codddtem")))
        o.RecordNuovo()                              ' new record (code 1 by default): code 2, then 1, already used
        Dim r As DataRow = dt.Rows(1)
        ' Code 2 is free and raises nothing; code 1 belongs to the seeded record and raises the
        ' duplicate message.
        r("tb_coddibe") = 2
        r("tb_coddibe") = 1
        Assert.Equal({"Codice documento 15Gradi inesistente",
                      "Il codice dati generali inserito è già stato utilizzato. Inserire un codice non utilizzato"}, lMsg.ToArray())
        r("tb_coddibe") = 0
        lMsg.Clear()
        ' Code 0 is refused by the save, with the range 1..9999.
        Assert.False(o.File_Aggiorna(False))
        Assert.Equal({"Inserire un codice regione compreso tra 1 e 9999"}, lMsg.ToArray())
        ' Discards the new row and restores the record with code 1; the table still holds only the
        ' seeded row, because the failed save wrote nothing.
        Assert.True(o.RecordRipristina(0, "tb_coddibe = 1"))
        Assert.Equal(1L, Valore(o, "SELECT COUNT(*) FROM tabhhdibe"))
    End Sub
End Class
