' Stand-in for the customs office's "Telematico" web service: the start of the local service.
' Arguments (optional): the address to listen on and the folder it keeps the files in; by
' default both come from its config.
Module Avvio

    Sub Main(ByVal args As String())
        Dim indirizzo As String = If(args.Length > 0, args(0), Configuration.ConfigurationManager.AppSettings("Indirizzo"))
        Dim cartella As String = If(args.Length > 1, args(1), Configuration.ConfigurationManager.AppSettings("Cartella"))
        Using servizio As New Servizio(indirizzo, cartella)
            Console.WriteLine("Servizio dogane in ascolto su " & indirizzo & ", file in " & IO.Path.GetFullPath(cartella) & ". Invio per chiudere.")
            ' Without a console (started in the background) it runs until it is ended.
            If Console.IsInputRedirected Then Threading.Thread.Sleep(Threading.Timeout.Infinite) Else Console.ReadLine()
        End Using
    End Sub

End Module
