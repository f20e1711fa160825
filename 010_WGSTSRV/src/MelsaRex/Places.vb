Namespace MelsaRex

    ''' <summary>
    ''' The type of DomainDetails.Place in the licence service's schema. The schema's member names
    ''' are not part of this source and nothing in this program reads or sets a Place, so it holds
    ''' only the default value.
    ''' </summary>
    Public Enum Places
        None = 0
    End Enum
End Namespace
