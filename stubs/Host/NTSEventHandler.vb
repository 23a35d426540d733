' Stand-in for the host's entity event delegate (CLE__BASE.RemoteEvent, FRM__CHIL.GestisciEventiEntity).
Public Delegate Sub NTSEventHandler(ByVal sender As Object, ByRef e As NTSEventArgs)
