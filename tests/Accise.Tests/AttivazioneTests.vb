Imports System.Windows.Forms
Imports Accise.Libreria

''' <summary>The activation check that cApplicazione runs at the program's start.</summary>
Public Class AttivazioneTests

    ''' <summary>Types codice in the activation dialog and confirms (or cancels when Nothing).</summary>
    Friend Shared Function Applicazione(ByVal codice As String, ByRef visti As List(Of String)) As cApplicazione
        ' Stays Nothing only if the constructor throws, and then the exception leaves this
        ' function too, since ConDialoghi does not catch it.
        Dim app As cApplicazione = Nothing
        ' The constructor waits on modal dialogs, so each open form is answered from ConDialoghi's
        ' timer: the activation form gets the code and its confirm button, any other form is
        ' closed, and the titles seen come back in visti.
        visti = Aiuti.ConDialoghi(Sub(f)
                                      If TypeOf f Is fAttivazione AndAlso codice IsNot Nothing Then
                                          f.Controls.Find("tbAttivazione", True)(0).Text = codice
                                          CType(f.Controls.Find("btnConferma", True)(0), Button).PerformClick()
                                      Else
                                          ' With codice Nothing the activation form is closed too,
                                          ' which cancels it.
                                          Aiuti.Chiudi(f)
                                      End If
                                  End Sub, Sub() app = New cApplicazione("Accise", "N", ""))
        Return app
    End Function

    ''' <summary>
    ''' Each case must leave the program unactivated; Nothing cancels the dialog instead of
    ''' confirming a code.
    ''' </summary>
    <Theory>
    <InlineData("FF-FF-FF-FF")>
    <InlineData("00-11-22-33-44-55-66-77-88-99-AA-BB-CC-DD-EE-FF-FE-FD-FC-FB-FA-F9-F8-F7-F6-F5-F4-F3-F2-F1-F0-EF-EE-ED-EC-EB-EA-E9-E8-E7-E6-E5-E4-E3-E2-E1-E0-DF-DE-DD-DC-DB-DA-D9-D8-D7-D6-D5-D4-D3-D2-D1-D0-CF-CE-CD-CC-CB-CA-C9-C8-C7-C6-C5-C4-C3-C2-C1-C0-BF-BE-BD-BC-BB-BA-B9-B8-B7")>
    <InlineData("")>
    <InlineData(Nothing)>
    Public Sub CodiceErrato_Rifiutato_ProgrammaNonAttivato(ByVal codice As String)
        Dim visti As List(Of String) = Nothing
        Assert.False(Applicazione(codice, visti).Attivata)
        ' The dialog's title in visti proves the check really asked for a code.
        Assert.Contains("Attivazione procedura", visti)
        ' Nothing was kept: the next start asks again.
        Assert.False(Applicazione(Nothing, visti).Attivata)
        Assert.Contains("Attivazione procedura", visti)
    End Sub

    <Fact>
    Public Sub CodiceMalformato_EccezioneDalCostruttore()
        ' The typed code is decoded without a check: a malformed one throws out of cApplicazione.
        Assert.ThrowsAny(Of Exception)(Function() Applicazione("12-34", Nothing))
        Assert.ThrowsAny(Of Exception)(Function() Applicazione("non esadecimale", Nothing))
    End Sub

    <Fact>
    Public Sub IdInstallazione_LettoDaQuestaMacchina()
        Dim id As String = Nothing
        Aiuti.ConDialoghi(Sub(f)
                              ' The id is read off the dialog before it is closed, so the
                              ' constructor can return.
                              If TypeOf f Is fAttivazione Then id = CType(f, fAttivazione).IdApplicazione
                              Aiuti.Chiudi(f)
                          End Sub, Sub() Assert.NotNull(New cApplicazione("Accise", "N", "")))
        ' Only the id's shape is checked: an opening brace and more than 20 characters.
        Assert.StartsWith("{", id)
        Assert.True(id.Length > 20, id)
    End Sub

End Class
