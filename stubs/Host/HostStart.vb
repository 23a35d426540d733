' Stand-in for the host program's start (see README): opens the database, creates oApp and
' oMenu, loads the customisation assemblies and opens the child form named on the command line.
Public Module HostStart
    <STAThread()>
    Public Sub Main(ByVal args As String())
    End Sub
End Module
