' Mirrors the Win32 paint-information layout for marshalling: device context, erase flag, paint
' rectangle, restore and update flags, and reserved bytes.
Imports System.Runtime.InteropServices

Namespace WebControlCombo
Public Structure MultiColumnSTRUCTPAINT
    Public MultiColumnhDC As IntPtr
    Public MultiColumniErase As Integer
    Public MultiColumnrcPaint As MultiColumnRECTANG
    Public MultiColumniRestore As Integer
    Public MultiColumnIncUpdate As Integer
    ''' <summary>
    ''' SizeConst fixes the reserved block at 32 inline bytes in the native layout.
    ''' </summary>
    <MarshalAs(UnmanagedType.ByValArray, SizeConst:=32)> Public rgbReserved() As Byte

    Public Overrides Function ToString() As String
        ToString = String.Format("hDC: {0}, Erase: {1}, Rect: {2}, Restore: {3}, IncrementalUpdate: {4}", MultiColumnhDC, MultiColumniErase, MultiColumnrcPaint.ToString, MultiColumniRestore, MultiColumnIncUpdate)
    End Function
End Structure
End Namespace
