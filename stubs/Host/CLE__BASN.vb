' Stand-in for the host's entity interface CLE__BASN (what an entity is cast to for its RemoteEvent).
Public Interface CLE__BASN
    Event RemoteEvent As NTSEventHandler
End Interface
