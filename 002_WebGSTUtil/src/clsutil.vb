' Loads two native libraries by file name through the Win32 LoadLibrary call and keeps each module
' handle in a shared field, so the handles belong to the process rather than to any instance.
' FreeHDisk calls FreeLibrary on each handle again and again until the call returns False.
Imports System.Runtime.InteropServices

Public Class clsUtil
    <DllImport("kernel32", EntryPoint:="LoadLibrary")> _
    Private Shared Function LoadLibrary(ByVal lpLibFileName As String) As IntPtr
    End Function

    <DllImport("kernel32", EntryPoint:="FreeLibrary")> _
    Private Shared Function FreeLibrary(ByVal hLibModule As IntPtr) As Boolean
    End Function

    Private Shared m_Handle As IntPtr
    Private Shared m_VBHandle As IntPtr
    Private Shared m_flag As Boolean

    ''' <summary>
    ''' Each load routine stores its handle in its own shared field, and FreeHDisk releases
    ''' both handles.
    ''' </summary>
    Public Shared Sub LoadHDisk()
        Const m_DLL As String = "DllHardDiskNumber.dll"
        ' LoadLibrary returns zero when the file can't be found or loaded, and that zero is stored
        ' as is.
        m_Handle = LoadLibrary(m_DLL)
        If m_flag Then
            m_flag = False
        End If
        m_flag = False
    End Sub

    Public Shared Sub LoadVBHDisk()
        Const m_DLL As String = "VBHD.dll"
        m_VBHandle = LoadLibrary(m_DLL)
        If m_flag Then
            m_flag = False
        End If
        m_flag = False
    End Sub

    Public Shared Sub FreeHDisk()
        Do While FreeLibrary(m_Handle) = True
            m_flag = False
        Loop
        Do While FreeLibrary(m_VBHandle) = True
            m_flag = False
        Loop
    End Sub
End Class
