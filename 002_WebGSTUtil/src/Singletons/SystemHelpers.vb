Imports WebGSTUtil
Imports Scripting

Namespace Global.Singletons
''' <summary>
''' Holds shared helper state: private node strings, a public SharedValue, an imported GetKeyState,
''' and a FileSystemObject and webtooltip created when the module first loads.
''' </summary>
Friend Module SystemHelpers
    Private sNodeUnitID As String
    Private sNodeClientId As String
    Private sNodeConnkeys As String
    Private sNodeUserid As String
    Private sNodeUserpwd As String
    Private sNodeClientName As String
    Private sNodeKeyvalue As String
    Private sNodeUserlanguage As String
    Private sNodeUserLocation As String
    Public SharedValue As String

    ''' <summary>
    ''' Binds to the Win32 user32 export at call time, so it works only on Windows.
    ''' </summary>
    Public Declare Function GetKeyState Lib "user32" Alias "GetKeyState" (ByVal p0 As Integer) As Integer

    Private p_process As System.Diagnostics.Process
    Private objFSO As FileSystemObject = New FileSystemObject()

    Public Tooltip As WebGSTUtil.webtooltip = New WebGSTUtil.webtooltip()
End Module
End Namespace
