' Shows balloon tips on Windows Forms controls in two ways: webtooltip builds a managed ToolTip on
' each call, while WebBaloonTTip creates a native tooltip window through comctl32 and user32 and
' drives it with window messages. In WebBaloonTTip each property caches its value in a field and
' sends the matching message at once only when a window handle exists. CreateToolTip creates the
' window for a parent handle, registers one tracking tool in the shared TOOLINFO and replays the
' cached settings through the setters. Show then converts client coordinates to screen coordinates
' and positions the tip. Style, Centered and PopupOnDemand are read only by CreateToolTip, so set
' them before calling it.
Imports System.Runtime.InteropServices

''' <summary>
''' Provides a wrapper around the CodeProject.com Baloon Tooltip.
''' </summary>
Public Class webtooltip
    Implements IDisposable

    Private _disposed As Boolean = False

    ''' <summary>
    ''' Shows Ballon Message
    ''' </summary>
    Public Sub ShowBallonMsg(ByRef control As Control, ByVal _TipTitle As String, ByVal _Message As String, _
                    Optional ByVal _Duration As Integer = 2000, Optional ByVal _TipIcon As ToolTipIcon = ToolTipIcon.Info)

        ' Each call builds its own ToolTip object, and the class keeps no reference to it.
        Dim tip As New ToolTip()
        tip.IsBalloon = True
        tip.ToolTipTitle = _TipTitle
        tip.ToolTipIcon = _TipIcon
        ' The same duration, 2000 ms by default, sets both the auto-pop delay and the explicit
        ' Show duration, so the two timings agree.
        tip.AutoPopDelay = _Duration
        tip.InitialDelay = 0
        tip.ShowAlways = True
        tip.UseFading = True
        ' Offsets 0, 0 are relative to the control, so the balloon points at the control's
        ' top-left corner.
        tip.Show(_Message, control, 0, 0, _Duration)

    End Sub

    ''' <summary>
    ''' Only marks the instance as disposed; the disposing argument is not consulted.
    ''' </summary>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Me._disposed = False Then

        End If

        Me._disposed = True
    End Sub

#Region " IDisposable Support "
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class

''' <summary>
''' Provides a wrapper around the CodeProject.com Baloon Tooltip.
''' </summary>
Public Class WebBaloonTTip


    '/*******************************************************************************/
    ' *      Common Control Functions and declarations
    ' */ 
    Private Declare Sub InitCommonControls Lib "comctl32.dll" Alias "InitCommonControls" ()

    'Used to create the Window
    Private Declare Function CreateWindowEx Lib "user32.dll" Alias "CreateWindowExA" (ByVal dwExStyle As Integer, _
                                        ByVal lpClassName As String, _
                                        ByVal lpWindowName As String, _
                                        ByVal dwStyle As Integer, _
                                        ByVal x As Integer, _
                                        ByVal y As Integer, _
                                        ByVal nWidth As Integer, _
                                        ByVal nHeight As Integer, _
                                        ByVal hWndParent As Integer, _
                                        ByVal hMenu As Integer, _
                                        ByVal hInstance As Integer, _
                                        ByRef lpParam As Integer) As Integer


    '/*******************************************************************************/
    ' *      Windows API Functions used to create the control
    ' */ 
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Integer, _
                                        ByVal Msg As Integer, _
                                        ByVal wParam As Integer, _
                                        ByRef lParam As ToolInfo) As Integer

    ''' <summary>
    ''' Overload for messages whose lParam is text, such as the title; through the ANSI entry point
    ''' the String is marshaled as an ANSI buffer.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Integer, _
                                        ByVal Msg As Integer, _
                                        ByVal wParam As Integer, _
                                        ByVal lParam As String) As Integer

    ''' <summary>
    ''' Overload for messages whose lParam is a plain number, such as colors, delays and the packed
    ''' coordinates in Show.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Integer, _
                                        ByVal Msg As Integer, _
                                        ByVal wParam As Integer, _
                                        ByVal lParam As Integer) As Integer


    Private Declare Function DestroyWindow Lib "user32.dll" Alias "DestroyWindow" (ByVal hwndChild As Integer) As Integer
    ''' <summary>
    ''' The point is passed ByRef and rewritten in place, from client to screen coordinates of the
    ''' given window.
    ''' </summary>
    Private Declare Function ClientToScreen Lib "user32.dll" Alias "ClientToScreen" (ByVal hwnd As Integer, ByRef lpPoint As Point) As Integer

    'Window Styles
    Private Const WS_POPUP As Integer = &H80000000
    Private Const WS_EX_NOACTIVATE As Integer = &H8000000

    'ToolTipWindow Styles
    Private Const TTS_ALWAYSTIP As Integer = &H1&
    Private Const TTS_NOPREFIX As Integer = &H2&
    Private Const TTS_NOFADE As Integer = &H20&
    Private Const TTS_BALLOON As Integer = &H40&
    Private Const TTS_CLOSE As Integer = &H80&

    'Window Messages
    Private Const WM_USER As Integer = &H400
    ''' <summary>
    ''' Tooltip messages are offsets from WM_USER, so TTM_ADDTOOL is &amp;H400 + 4 = &amp;H404.
    ''' </summary>
    Private Const TTM_ADDTOOL As Integer = (WM_USER + 4)
    Private Const TTM_GETTOOLTIPSINFO As Integer = (WM_USER + 29)
    Private Const TTM_SETMAXTIPWIDTH As Integer = (WM_USER + 24)
    Private Const TTM_UPDATETIPTEXT As Integer = (WM_USER + 57)
    Private Const TTM_TRACKPOSITION As Integer = (WM_USER + 18)
    Private Const TTM_RELAYEVENT As Integer = (WM_USER + 7)
    Private Const TTM_TRACKACTIVATE As Integer = (WM_USER + 17)
    Private Const TTM_SETDELAYTIME As Integer = (WM_USER + 3)

    'ToolTipWindow Flags
    Private Const TTF_IDISHWND As Integer = &H1&
    ''' <summary>
    ''' CreateToolTip always sets TTF_TRACK, adds TTF_CENTERTIP when Centered is True and
    ''' TTF_ABSOLUTE when PopupOnDemand is True.
    ''' </summary>
    Private Const TTF_CENTERTIP As Integer = &H2&
    Private Const TTF_TRANSPARENT As Integer = &H100&
    Private Const TTF_SUBCLASS As Integer = &H10&
    Private Const TTF_TRACK As Integer = &H20&
    Private Const TTF_ABSOLUTE As Integer = &H80&

    'ToolTip Info Masks
    Private Const TTTI_MASKTEXT As Integer = &H4&
    Private Const TTTI_MASK As Integer = &H3FF&

    'Baloon Delay Time
    Private Const TTDT_AUTOMATIC As Integer = 0
    ''' <summary>
    ''' These values go in wParam of TTM_SETDELAYTIME and pick which delay the lParam milliseconds
    ''' apply to.
    ''' </summary>
    Private Const TTDT_AUTOPOP As Integer = 2
    Private Const TTDT_INITIAL As Integer = 3

    ''' <summary>
    ''' Field order and types must match the native TOOLINFO layout, because the structure is passed
    ''' ByRef to SendMessage; _size must hold Marshal.SizeOf of it before any send.
    ''' </summary>
    Private Structure ToolInfo
        Dim _size As Integer
        Dim _flags As Integer
        Dim _windowHandle As Integer
        Dim _id As Integer
        Dim _rect As Rect
        Dim _instance As Integer
        Dim _text As String
        Dim _param As Integer
    End Structure

    Private Structure Rect
        Dim _left As Integer
        Dim _top As Integer
        Dim _right As Integer
        Dim _bottom As Integer
    End Structure

    ''' <summary>
    ''' Two 32-bit fields in POINT order, so ClientToScreen can fill it directly.
    ''' </summary>
    Private Structure Point
        Dim _x As Integer
        Dim _y As Integer
    End Structure

    ''' <summary>
    ''' These fields hold settings made before or after the window exists; CreateToolTip replays
    ''' each one that is non-zero or set.
    ''' </summary>
    Private m_TTBackColor As Integer
    Private m_TTTipText As String
    Private m_TTForeColor As Integer
    Private myToolIcon As IconTypeEnum
    Private myCentered As Boolean
    Private myStyle As StyleEnum
    Private myTitle As String
    Private myVisibleTime As Integer
    Private myDelayTime As Integer
    ''' <summary>
    ''' Read only when CreateToolTip picks the tool flags, so a change takes effect on the next
    ''' CreateToolTip call.
    ''' </summary>
    Private m_PopupOnDemand As Boolean

    Private Shared TTM_SETTOOLTIP As Short
    Private Shared TTM_GETDELAYTIME As Integer
    Private Shared TTM_GETMAXTIPWIDTH As Integer
    Private Shared TTM_SETTIPBKCOLOR As Integer
    Private Shared TTM_GETTIPTEXTCOLOR As Integer
    Private Shared TTM_GETTIPBKCOLOR As Integer
    Private Shared TTM_GETTITLE As Integer
    Private Shared TTM_SETTIPTEXTCOLOR As Short
    Private Shared TTM_UPDATE As Short
    Private Shared TTM_SETTITLEA As Short
    Private Shared TTM_SETDELAYTIME_ As Short
    Private Shared TTM_SETMARGIN As Integer
    Private Shared TTM_GETBUBBLESIZE As Integer
    Private Shared TTM_POPUP As Short
    Private Shared TTM_SETTOOLINFO As Short
    Private Shared TTM_GETTOOLINFO As Short
    Private Shared TTM_GETCURRENTTOOL As Integer
    Private Shared TTF_DI_SETITEM As Short
    Private Shared TTS_NOANIMATE As Short
    Private Shared TTS_USEVISUALSTYLE As Short
    Private Shared ICC_TAB_CLASSES As Integer
    Private Shared WM_MOUSEMOVE As Integer
    Private Shared WM_LBUTTONDOWN As Integer
    Private Shared WM_LBUTTONUP As Integer
    Private Shared TOOLTIPS_CLASSA As String
    ''' <summary>
    ''' Zero until CreateToolTip runs; the setters test it for non-zero before sending any message.
    ''' </summary>
    Private m_Tip_Wndhandle As Integer
    Private m_TIP_Parent As Integer
    ''' <summary>
    ''' One TOOLINFO is reused for TTM_ADDTOOL, text updates and Show, so the window and id set in
    ''' CreateToolTip identify the tool in each later message.
    ''' </summary>
    Private TOOLINF As ToolInfo
    Dim NewFont As Font

    ''' <summary>
    ''' Initializes the ToolTip.
    ''' </summary>
    Public Sub New()
        ' Setup the initialization for the tooltip
        Try
            ' Registers the common control classes, including the "tooltips_class32" class that
            ' CreateToolTip asks for. If this call throws, the defaults below are skipped and stay
            ' zero, so CreateToolTip then replays no delays.
            WebBaloonTTip.InitCommonControls()
            ' Defaults: 3000 ms before the tip appears and 20000 ms that it stays visible.
            Me.myDelayTime = 3000
            Me.myVisibleTime = 20000
            Me.m_PopupOnDemand = False
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Determines the number of milliseconds that the tooltip window will remain visible.
    ''' </summary>
    ''' <value>Milliseconds</value>
    Public Property VisibleTime() As Integer
        Set(ByVal value As Integer)
            Me.myVisibleTime = value
            ' An Integer handle used as a condition is True when non-zero, so before CreateToolTip
            ' the value is only cached.
            If Me.m_Tip_Wndhandle Then
                SendMessage(Me.m_Tip_Wndhandle, TTM_SETDELAYTIME, WebBaloonTTip.TTDT_AUTOPOP, Me.myVisibleTime)
            End If
        End Set
        Get
            Return Me.myVisibleTime
        End Get
    End Property

    ''' <summary>
    ''' Determines the number of milliseconds that elapse before the tooltip window appears.
    ''' </summary>
    ''' <value>Milliseconds</value>
    Public Property DelayTime() As Integer
        Set(ByVal value As Integer)
            Me.myDelayTime = value
            If Me.m_Tip_Wndhandle Then
                SendMessage(Me.m_Tip_Wndhandle, TTM_SETDELAYTIME, WebBaloonTTip.TTDT_INITIAL, Me.myDelayTime)
            End If
        End Set
        Get
            Return Me.myDelayTime
        End Get
    End Property

    ''' <summary>
    ''' Property Procedure For ToolTip Fonts.
    ''' </summary>
    ''' <value>System.Drawing.Font</value>
    Public Property TipFont() As Font
        Set(ByVal value As Font)
            NewFont = value
            If Me.m_Tip_Wndhandle Then
                ' wParam carries a GDI font handle made from the Font on each set, and lParam is
                ' 0.
                SendMessage(Me.m_Tip_Wndhandle, &H30, NewFont.ToHfont().ToInt32(), 0)
            End If
        End Set
        Get
            Return NewFont
        End Get
    End Property

    ''' <summary>
    ''' Determines the type of icon to be displayed on the Baloon. The default value is "Icon_No".
    ''' </summary>
    Public Property Icon() As IconTypeEnum
        Set(ByVal value As IconTypeEnum)
            myToolIcon = value
            If Me.m_Tip_Wndhandle Then
                ' And evaluates both sides. A title message is sent only when a title exists and
                ' the icon is above Icon_No; for example, Icon = Warning_TT with title "Note"
                ' sends wParam 2 and lParam "Note".
                If Not myTitle Is Nothing And myToolIcon > IconTypeEnum.Icon_No Then
                    SendMessage(Me.m_Tip_Wndhandle, (WM_USER + 32), CInt(myToolIcon), myTitle)
                End If
            End If
        End Set
        Get
            Return myToolIcon
        End Get
    End Property

    ''' <summary>
    ''' Determines the font color used in the text of the tooltip.
    ''' </summary>
    Public Property ForeColor() As Long
        Set(ByVal value As Long)
            ' CInt throws OverflowException for a Long outside the Integer range, before anything
            ' is cached or sent.
            m_TTForeColor = CInt(value)
            If Me.m_Tip_Wndhandle Then
                SendMessage(Me.m_Tip_Wndhandle, (WM_USER + 20), m_TTForeColor, 0)
            End If
        End Set
        Get
            Return m_TTForeColor
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the Title of the tooltip.
    ''' </summary>
    Public Property Title() As String
        Set(ByVal value As String)
            myTitle = value
            ' In VB, Nothing <> "" is False, so both a Nothing and an empty title skip the
            ' message, as does Icon_No.
            If Me.m_Tip_Wndhandle <> 0 And myTitle <> "" And myToolIcon > IconTypeEnum.Icon_No Then
                SendMessage(Me.m_Tip_Wndhandle, (WM_USER + 32), CInt(Me.myToolIcon), myTitle)
            End If
        End Set
        Get
            ' The getter reads the tool's text field, which TipText and CreateToolTip write, not
            ' the value the setter stores in myTitle.
            Return TOOLINF._text
        End Get
    End Property

    ''' <summary>
    ''' Gets or sets the text to be displayed on the ToolTip display.
    ''' </summary>
    Public Property TipText() As String
        Set(ByVal value As String)
            m_TTTipText = value
            ' The text is also copied into TOOLINF because TTM_UPDATETIPTEXT takes the whole
            ' structure, whose window and id pick the tool to update.
            TOOLINF._text = value
            If Me.m_Tip_Wndhandle Then
                SendMessage(Me.m_Tip_Wndhandle, TTM_UPDATETIPTEXT, 0, TOOLINF)
            End If
        End Set
        Get
            Return m_TTTipText
        End Get
    End Property

    ''' <summary>
    ''' Determines whether the ToolTip Baloon appears automatically or when requested by the web application.
    ''' </summary>
    Public Property PopupOnDemand() As Boolean
        Set(ByVal value As Boolean)
            m_PopupOnDemand = value
        End Set
        Get
            Return m_PopupOnDemand
        End Get
    End Property

    ''' <summary>
    ''' Determines the background color of the ToolTip.
    ''' </summary>
    Public Property BackColor() As Long
        Set(ByVal value As Long)
            m_TTBackColor = CInt(value)
            If Me.m_Tip_Wndhandle Then
                SendMessage(Me.m_Tip_Wndhandle, (WM_USER + 19), m_TTBackColor, 0)
            End If
        End Set
        Get
            Return Me.m_TTBackColor
        End Get
    End Property

    ''' <summary>
    ''' Determines the style of the ToolTip.
    ''' </summary>
    Public Property Style() As StyleEnum
        Get
            Return myStyle
        End Get
        Set(ByVal value As StyleEnum)
            ' Read only by CreateToolTip to choose TTS_BALLOON, so it has no effect on a window
            ' that already exists.
            myStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Determines if the Baloon displays centered relative to the trackPosition.
    ''' </summary>
    Public Property Centered() As Boolean
        Set(ByVal value As Boolean)
            ' Read only by CreateToolTip when it builds the tool flags.
            myCentered = value
        End Set
        Get
            Return myCentered
        End Get
    End Property

    ''' <summary>
    ''' Shows the control tooltip.
    ''' </summary>
    ''' <remarks>
    ''' The main wrapper called when displaying the tooltip.
    ''' </remarks>
    Public Sub Show(Optional ByRef _x As Integer = Nothing, Optional ByRef _y As Integer = Nothing, Optional ByRef WndClnt As Integer = Nothing)
        ' Omitted ByRef optionals default to 0, so Show() with no arguments converts point 0, 0
        ' against window handle 0.
        Dim lpPoint As Point
        Dim dblparam As Integer

        lpPoint._x = _x
        lpPoint._y = _y
        ClientToScreen(WndClnt, lpPoint)
        ' Packs the screen point into one DWORD, with y in the high word and x in the low word: x
        ' = 100, y = 50 gives 50 * 65536 + 100 = 3276900.
        dblparam = lpPoint._y * 65536
        dblparam += lpPoint._x
        'Write mouse co-ordinates as a dword
        SendMessage(m_Tip_Wndhandle, &H31, 0, dblparam)
        'Position tooltip at mouse coordinates
        SendMessage(m_Tip_Wndhandle, (WM_USER + 34), 0, TOOLINF)

    End Sub

    ''' <summary>
    ''' Helper Function
    ''' </summary>
    Public Function CreateToolTip(ByVal wnd_parent As Integer) As Boolean
        ' Destroys any earlier window before a new one is created.
        If Me.m_Tip_Wndhandle Then
            DestroyWindow(Me.m_Tip_Wndhandle)
        End If

        m_TIP_Parent = wnd_parent
        Dim flags As Integer
        ' flags starts at 0, so only the balloon style adds a window style;
        ' StyleEnum.BalloonTooltip equals tooltipbaloon and takes this branch too.
        If Me.myStyle = StyleEnum.tooltipbaloon Then
            flags = flags Or TTS_BALLOON
        End If
        ' Position and size are 0 and the parent is the given handle. If creation fails, the
        ' handle is 0 and the later messages in this method go to window 0.
        Me.m_Tip_Wndhandle = CreateWindowEx(0, "tooltips_class32", Chr(0), flags, 0, 0, 0, 0, m_TIP_Parent, 0, 0, 0)
        ' Initialize TOOLINFO structure for the tooltip.
        With TOOLINF
            ' Example: Centered with PopupOnDemand gives TTF_CENTERTIP Or TTF_TRACK Or
            ' TTF_ABSOLUTE = &H2 Or &H20 Or &H80 = &HA2.
            If myCentered Then
                If Not m_PopupOnDemand Then
                    ._flags = TTF_CENTERTIP Or TTF_TRACK
                Else : ._flags = TTF_CENTERTIP Or TTF_TRACK Or TTF_ABSOLUTE
                End If
            Else
                If Not m_PopupOnDemand Then
                    ._flags = TTF_TRACK
                Else : ._flags = TTF_TRACK Or TTF_ABSOLUTE
                End If
            End If
            ' The parent handle serves as both the owner window and the tool id; without
            ' TTF_IDISHWND the id is treated as a plain number.
            ._windowHandle = m_TIP_Parent
            ._id = m_TIP_Parent
            ._instance = 0
            ._text = m_TTTipText
            ' Set after the other fields but before TTM_ADDTOOL, which needs the size in the
            ' structure.
            ._size = Marshal.SizeOf(TOOLINF)
        End With
        SendMessage(Me.m_Tip_Wndhandle, TTM_ADDTOOL, 0, TOOLINF)
        ' Set the tooltip to be a Baloon style and setup invariant settings.
        Me.TipText() = Me.myTitle
        ' Zero means never set, so a color of 0 is not replayed, and the window keeps its own
        ' color.
        If Me.m_TTBackColor Then
            Me.BackColor() = Me.m_TTBackColor
        End If
        If Me.m_TTForeColor Then
            Me.ForeColor() = Me.m_TTForeColor
        End If
        ' Replays the constructor defaults, 20000 ms and 3000 ms, unless they were set to 0.
        If Me.myVisibleTime Then
            Me.VisibleTime() = Me.myVisibleTime
        End If
        If Me.myDelayTime Then
            Me.DelayTime() = Me.myDelayTime
        End If
        If Me.NewFont IsNot Nothing Then
            Me.TipFont() = Me.NewFont
        End If
    End Function

    ''' <summary>
    ''' Destroys the control tooltip.
    ''' </summary>
    Public Sub Destroy()
        ' Does nothing while the handle is zero.
        If Me.m_Tip_Wndhandle Then
            DestroyWindow(Me.m_Tip_Wndhandle)
        End If
    End Sub

    ''' <summary>
    ''' Enumerates the Style of the ToolTip.
    ''' </summary>
    Public Enum StyleEnum
        ''' <summary>
        ''' Values are 0 and 1; only 1 selects TTS_BALLOON in CreateToolTip.
        ''' </summary>
        tooltipStndrd
        tooltipbaloon
        BalloonTooltip = tooltipbaloon
    End Enum

    ''' <summary>
    ''' Enumerates the type of the icon to be displayed on the Baloon.
    ''' </summary>
    Public Enum IconTypeEnum
        ''' <summary>
        ''' Values 0 to 3 go as wParam with the title. Not_specified equals Icon_No, so both block
        ''' the title message.
        ''' </summary>
        Icon_No
        IconInfo_TT
        Warning_TT
        Error_TT
        Not_specified = Icon_No
    End Enum

End Class
