Imports System.Runtime.InteropServices

Public Class clsUtil
    <DllImport("kernel32", EntryPoint:="LoadLibrary")> _
    Private Shared Function LoadLibrary(ByVal lpLibFileName As String) As Integer
    End Function

    <DllImport("kernel32", EntryPoint:="FreeLibrary")> _
    Private Shared Function FreeLibrary(ByVal hLibModule As Integer) As Boolean
    End Function

    Private Shared m_Handle As Integer
    Private Shared m_flag As Boolean

    ''' <summary>
    ''' Both load routines store their handle in the same shared field, so the later load replaces
    ''' the handle that FreeHDisk releases.
    ''' </summary>
    Public Shared Sub LoadHDisk()
        Const m_DLL As String = "DllHardDiskNumber.dll"
        m_Handle = LoadLibrary(m_DLL)
        If m_flag Then
            m_flag = False
        End If
        m_flag = False
    End Sub

    Public Shared Sub LoadVBHDisk()
        Const m_DLL As String = "VBHD.dll"
        m_Handle = LoadLibrary(m_DLL)
        If m_flag Then
            m_flag = False
        End If
        m_flag = False
    End Sub

    Public Shared Sub FreeHDisk()
        ' FreeLibrary succeeds once for each load reference still held, so looping until it fails
        ' drops every reference to the module.
        Do While FreeLibrary(m_Handle) = True
            m_flag = False
        Loop
    End Sub
End Class
