' Stand-in for the host module NTSValuta (imported by the forms).
Public Module NTSValuta
End Module
