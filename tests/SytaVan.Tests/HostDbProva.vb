Imports System.IO
Imports Xunit

' The database tests share the host's one database file (HostDb.FileDb), so they run one at a time.
<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>A fresh database file from the schema for one test.</summary>
Friend Module HostDbProva
    Public Function NuovoDb() As SytaVan.CLD__BASE
        Dim strFile As String = Path.Combine(Path.GetTempPath(), "sytavan-test-" & Guid.NewGuid().ToString("N") & ".db")
        SytaVan.HostDb.Apri(strFile)
        Dim oCld As New SytaVan.CLD__BASE
        oCld.Init(New SytaVan.CLE__APP)
        Return oCld
    End Function
End Module
