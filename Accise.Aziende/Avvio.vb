''' <summary>
''' The program's start: the application (its activation check runs in the constructor), then
''' the company list, whose choice sets the company. Arguments: the folder of the suite's .cfg
''' files (default: the program's folder) and, optionally, the Arcproc connection string.
''' </summary>
Module Avvio

    <STAThread()>
    Sub Main(ByVal args As String())
        Application.EnableVisualStyles()
        Dim cartellaCfg As String = If(args.Length > 0, args(0), Application.StartupPath)
        Dim app As New Libreria.cApplicazione("Accise", "S", cartellaCfg, If(args.Length > 1, args(1), ""))
        Dim lista As New fAzienda(app)
        AddHandler lista.AttivaAzienda, Sub(s, e) app.ImpostaAzienda(e.AziendaDaAttivare, "")
        Application.Run(lista)
    End Sub

End Module
