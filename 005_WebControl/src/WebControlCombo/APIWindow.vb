' Wraps user32 window functions behind shared members that take IntPtr handles and managed
' Rectangles. Rectangles are converted into the MultiColumnRECTANG edge layout before the native
' call. Native rectangles are converted back into position-and-size form afterwards. Mode and
' property arguments are handed straight to the native functions. Only the getters hand a result
' back, and the status values of the other calls are discarded. The class holds no state, so its
' members can be called in any order.
Imports System.Drawing

Namespace WebControlCombo
Public Class APIWindow
    ''' <summary>
    ''' InvalidateRect is declared twice. This IntPtr form lets IntPtr.Zero invalidate the whole
    ''' client area, and the ByRef form further down passes one rectangle.
    ''' </summary>
    Private Declare Auto Function NativeInvalidateRect Lib "user32.dll" Alias "InvalidateRect" (ByVal hWnd As IntPtr, ByVal lpRect As IntPtr, ByVal bErase As Integer) As Integer
    Private Declare Auto Function NativeMoveWindow Lib "user32.dll" Alias "MoveWindow" (ByVal hWnd As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal nWidth As Integer, ByVal nHeight As Integer, ByVal bRepaint As Integer) As Integer
    ''' <summary>
    ''' These two RedrawWindow overloads mirror the InvalidateRect pair: a ByRef rectangle for a
    ''' region, or an IntPtr so a zero pointer can stand for the whole window.
    ''' </summary>
    Private Declare Auto Function NativeRedrawWindow Lib "user32.dll" Alias "RedrawWindow" (ByVal hWnd As IntPtr, ByRef lprcUpdate As MultiColumnRECTANG, ByVal hrgnUpdate As Integer, ByVal flags As Integer) As Integer
    Private Declare Auto Function NativeRedrawWindow Lib "user32.dll" Alias "RedrawWindow" (ByVal hWnd As IntPtr, ByVal lprcUpdate As IntPtr, ByVal hrgnUpdate As Integer, ByVal flags As Integer) As Integer
    Private Declare Auto Function NativeSetParent Lib "user32.dll" Alias "SetParent" (ByVal hWndChild As IntPtr, ByVal hWndNewParent As IntPtr) As Integer
    ''' <summary>
    ''' The ANSI SetWindowLong/GetWindowLong pair reads and writes window data as 32-bit Integers,
    ''' which PropertyValue exposes.
    ''' </summary>
    Private Declare Ansi Function NativeSetWindowLong Lib "user32.dll" Alias "SetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Integer, ByVal dwNewLong As Integer) As Integer
    Private Declare Auto Function NativeSetWindowPos Lib "user32.dll" Alias "SetWindowPos" (ByVal hWnd As IntPtr, ByVal hWndInsertAfter As Integer, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal wFlags As Integer) As Integer
    Private Declare Auto Function NativeShowWindow Lib "user32.dll" Alias "ShowWindow" (ByVal hWnd As IntPtr, ByVal nCmdShow As Integer) As Integer
    Private Declare Auto Function NativeGetClientRect Lib "user32.dll" Alias "GetClientRect" (ByVal hWnd As IntPtr, ByRef lpRect As MultiColumnRECTANG) As Integer
    ''' <summary>
    ''' Returns an Integer handle that DesktopWindow wraps in a new IntPtr.
    ''' </summary>
    Private Declare Auto Function NativeGetDesktopWindow Lib "user32.dll" Alias "GetDesktopWindow" () As Integer
    Private Declare Auto Function NativeGetDlgItem Lib "user32.dll" Alias "GetDlgItem" (ByVal hDlg As IntPtr, ByVal nIDDlgItem As Integer) As IntPtr
    Private Declare Ansi Function NativeGetWindowLong Lib "user32.dll" Alias "GetWindowLongA" (ByVal hWnd As IntPtr, ByVal nIndex As Integer) As Integer
    Private Declare Auto Function NativeInvalidateRect Lib "user32.dll" Alias "InvalidateRect" (ByVal hWnd As IntPtr, ByRef lpRect As MultiColumnRECTANG, ByVal bErase As Integer) As Integer

    Public Shared ReadOnly Property DesktopWindow() As IntPtr
        Get
            Return New IntPtr(NativeGetDesktopWindow())
        End Get
    End Property
    ''' <summary>
    ''' Indexed property: the index selects which window value is read or written. The setter
    ''' discards the previous value that SetWindowLong returns.
    ''' </summary>
    Public Shared Property PropertyValue(ByVal Handle As IntPtr, ByVal PropType As MultiColumnPropertiesWindow) As Integer
        Get
            Return NativeGetWindowLong(Handle, PropType)
        End Get
        Set(ByVal Value As Integer)
            NativeSetWindowLong(Handle, PropType, Value)
        End Set
    End Property
    ''' <summary>
    ''' Converts position-and-size into edges with right and bottom exclusive. For example, X=10,
    ''' Y=20, Width=30, Height=40 gives left 10, top 20, right 40, bottom 60.
    ''' </summary>
    Public Shared Function ConvertRectangleToRECT(ByVal Rect As Rectangle) As MultiColumnRECTANG
        Dim temp As New MultiColumnRECTANG
        With temp
            .MultiColumnLeft = Rect.X
            .MultiColumnTop = Rect.Y
            .MultiColumnRight = Rect.X + Rect.Width
            .MultiColumnBottom = Rect.Y + Rect.Height
        End With
        Return temp
    End Function
    ''' <summary>
    ''' Inverse of ConvertRectangleToRECT: the edges 10, 20, 40, 60 turn back into a size of 30 by
    ''' 40.
    ''' </summary>
    Public Shared Function ConvertRECTtoRectangle(ByVal Rect As MultiColumnRECTANG) As Rectangle
        Return New Rectangle(Rect.MultiColumnLeft, Rect.MultiColumnTop, Rect.MultiColumnRight - Rect.MultiColumnLeft, Rect.MultiColumnBottom - Rect.MultiColumnTop)
    End Function
    Public Shared Function GetClientRectangle(ByVal Handle As IntPtr) As Rectangle
        Dim RectValue As New MultiColumnRECTANG
        ' GetClientRect fills RectValue through the ByRef parameter. The structure's own
        ' ToRectangle then converts it, rather than ConvertRECTtoRectangle.
        NativeGetClientRect(Handle, RectValue)
        Return MultiColumnRECTANG.ToRectangle(RectValue)
    End Function
    Public Shared Function GetDialogItem(ByVal Dialog As IntPtr, ByVal ControlID As Integer) As IntPtr
        Return NativeGetDlgItem(Dialog, ControlID)
    End Function
    ''' <summary>
    ''' The caller's Rect is passed ByRef but never written. A converted copy is what reaches the
    ''' native call.
    ''' </summary>
    Public Shared Sub InvalidateRectangle(ByVal Handle As IntPtr, ByRef Rect As Rectangle, ByVal [Erase] As Boolean)
        Dim RectNative As MultiColumnRECTANG = APIWindow.ConvertRectangleToRECT(Rect)
        ' The Boolean is converted to Integer as -1 for True, which the native call reads as
        ' nonzero.
        NativeInvalidateRect(Handle, RectNative, [Erase])
        RectNative = Nothing
    End Sub
    ''' <summary>
    ''' The Rect argument is a raw pointer to native rectangle memory. IntPtr.Zero invalidates the
    ''' entire client area.
    ''' </summary>
    Public Shared Sub InvalidateRectangle(ByVal Handle As IntPtr, ByRef Rect As IntPtr, ByVal [Erase] As Boolean)
        NativeInvalidateRect(Handle, Rect, [Erase])
    End Sub
    Public Shared Sub Move(ByVal Handle As IntPtr, ByVal x As Integer, ByVal y As Integer, ByVal Width As Integer, ByVal Height As Integer, ByVal Repaint As Boolean)
        NativeMoveWindow(Handle, x, y, Width, Height, Repaint)
    End Sub
    Public Shared Sub Position(ByVal Handle As IntPtr, ByVal PositionMode As MultiColumnPositionModesWindow, ByVal x As Integer, ByVal y As Integer, ByVal cx As Integer, ByVal cy As Integer, ByVal SizeMode As MultiColumnModesWindowSize)
        NativeSetWindowPos(Handle, PositionMode, x, y, cx, cy, SizeMode)
    End Sub
    Public Shared Sub ReDraw(ByVal Handle As IntPtr, ByVal RedrawMode As MultiColumnMessagesRedrawWindow)
        ' A zero rectangle pointer and a zero region together ask RedrawWindow to redraw the whole
        ' client area.
        NativeRedrawWindow(Handle, IntPtr.Zero, Nothing, RedrawMode)
    End Sub
    Public Shared Sub ReDraw(ByVal Handle As IntPtr, ByVal DrawRect As Rectangle, ByVal RedrawMode As MultiColumnMessagesRedrawWindow)
        Dim RectNative As MultiColumnRECTANG = APIWindow.ConvertRectangleToRECT(DrawRect)
        ' Only the converted rectangle is redrawn, since the region argument is zero.
        NativeRedrawWindow(Handle, RectNative, Nothing, RedrawMode)
    End Sub
    Public Shared Sub SetParent(ByVal Handle As IntPtr, ByVal ParentHandle As IntPtr)
        ' SetParent returns the previous parent handle, and it is dropped here.
        NativeSetParent(Handle, ParentHandle)
    End Sub
    Public Shared Sub Show(ByVal Handle As IntPtr, ByVal ShowMode As MultiColumnModesWindowShow)
        NativeShowWindow(Handle, ShowMode)
    End Sub
End Class
End Namespace
