' Ten states, implicitly numbered 0 (Closed) through 9 (Error); a default value reads as Closed.
Imports System.Runtime.CompilerServices
Imports System.Diagnostics.CodeAnalysis

Public Enum WebWinsockStates
    Closed
    Open
    Listening
    ConnectionPending
    ResolvingHost
    HostResolved
    Connecting
    Connected
    Closing
    [Error]
End Enum
