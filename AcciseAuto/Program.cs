using System;
using System.Globalization;

namespace AcciseAuto
{
    /// <summary>
    /// Start of AcciseAuto.exe: the five arguments are CAccise's constructor values, in its order.
    /// Prints MessaggioRitorno; the exit code is 0 when the file was sent, 1 when not, 2 for wrong
    /// arguments.
    /// </summary>
    static class Program
    {
        static int Main(string[] args)
        {
            DateTime dataFile;
            if (args.Length != 5 || !DateTime.TryParseExact(args[2], "yyyy-MM-dd", CultureInfo.InvariantCulture, DateTimeStyles.None, out dataFile))
            {
                Console.Error.WriteLine("Uso: AcciseAuto.exe REALE|PROVA ALCOAV aaaa-mm-gg \"connessione Arcproc\" \"connessione azienda\"");
                return 2;
            }

            CAccise accise = new CAccise(args[0], args[1], dataFile, args[3], args[4]);
            accise.PreparaInviaFile();
            Console.WriteLine(accise.MessaggioRitorno);
            return accise.Esito ? 0 : 1;
        }
    }
}
