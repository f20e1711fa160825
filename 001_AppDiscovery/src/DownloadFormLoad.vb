''' <summary>
''' A call slot of DownloadForm's second Load handler (OnFormLoad). What it calls is not part of
''' this source; this stand-in exists only so that its caller compiles.
''' </summary>
Friend NotInheritable Class DownloadFormLoad

    Friend Shared Sub Invoke(ByVal form As DownloadForm)
        Throw New NotSupportedException("The target of this call slot is not part of this source.")
    End Sub
End Class
