' Stand-in for the host's script engine interface (INT__SCRIPT); the stand-in runs no scripts.
Public Interface INT__SCRIPT
End Interface
