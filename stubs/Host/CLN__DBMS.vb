' Stand-in for the host module CLN__DBMS (imported by the forms).
Public Module CLN__DBMS
End Module
