' Stand-in for the host's predefined zoom tables (NTSPreDef), given to NTSSetParamTabe.
Public Enum NTSPreDef
    CodArt = 1
    CodConto = 5
End Enum
