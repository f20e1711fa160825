Namespace Global.WebtelDownload.Core.Extensions

    ''' <summary>
    ''' An extension of the updater: a class in an extension assembly that Manager.LoadAssembly
    ''' creates. The updater only collects them; it calls no member of them.
    ''' </summary>
    Public Interface IExtension
    End Interface
End Namespace
