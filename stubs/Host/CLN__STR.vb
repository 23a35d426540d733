' Stand-in for the host module CLN__STR (imported by the forms).
Public Module CLN__STR
End Module
