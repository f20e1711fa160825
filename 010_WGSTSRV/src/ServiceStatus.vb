''' <summary>
''' What WinServiceHelper.CheckServiceExist finds for a service on this machine.
''' </summary>
Public Enum ServiceStatus
    NotInstalled = 0
    Installed = 1
End Enum
