Namespace Global.DllHardDiskNumber

    ''' <summary>
    ''' Stand-in for the COM class of DllHardDiskNumber.dll (a Windows DLL that reads the hard disk's
    ''' serial number). Neither COM nor that DLL exists here, so reading the number fails as it does
    ''' on a machine without the DLL.
    ''' </summary>
    <System.Runtime.InteropServices.ProgId("DllHardDiskNumber.HardDiskNumberClass")> _
    Friend Class HardDiskNumberClass

        Public Function GetHardDiskNumber() As Object
            Throw New PlatformNotSupportedException("DllHardDiskNumber.dll (hard disk serial number) is Windows-only.")
        End Function
    End Class
End Namespace
