' Win32 interop constants and plain data structures for the combo control, grouped as enums and
' field layouts whose values follow the Win32 definitions they are named after. Nothing here
' executes: every member is a compile-time constant or a fixed field order. Some enums are bit
' flags that are combined with Or and tested with And, while others are exact codes that must be
' compared with equality. Several names share one value, so turning such a value back into a name
' is ambiguous.
Imports System.Runtime.CompilerServices
Imports System.Diagnostics.CodeAnalysis
Namespace WebControlCombo
''' <summary>
''' Values are explicit, so reordering the members keeps 0, 1 and 2 stable for any stored or
''' compared setting.
''' </summary>
Public Enum AlignmentsText
	AlignLeft = 0
	AlignCenter = 1
	AlignRight = 2
End Enum
''' <summary>
''' Backward is 0, so a default-initialized variable of this type reads as Backward.
''' </summary>
Public Enum DirectionFocus
	Backward = 0
	Forward = 1
End Enum
''' <summary>
''' Members are listed out of numeric order but carry explicit values, so Horizontal stays 0 (the
''' default) and the diagonal modes stay 2 and 3 whatever the declaration order.
''' </summary>
Public Enum ModesGradient
	DiagonalForward = 2
	DiagonalBackward = 3
	Horizontal = 0
	Vertical = 1
End Enum
''' <summary>
''' Values 1 to 4 match the Win32 return codes for the mouse-activation message (&amp;H21 below),
''' choosing whether the window activates and whether the click is discarded; none is 0, so a
''' default-initialized value names no member.
''' </summary>
Public Enum MultiColumnActivationsMouse
	MultiColumnmaActivate = 1
	MultiColumnmaActivateAndEat = 2
	MultiColumnmaNoActivate = 3
	MultiColumnmaNoActivateAndEat = 4
End Enum
Public Enum MultiColumnCommandsSystem
	MultiColumnscRestore = &H0000F120
	MultiColumnscClose = &H0000F060
	MultiColumnscMaximize = &H0000F030
	MultiColumnscMinimize = &H0000F020
End Enum
''' <summary>
''' Z-order insert-after values for Win32 window positioning: 0 and 1 place the window at the top or
''' bottom, while -1 and -2 are pseudo-handles that make it topmost or clear that state.
''' </summary>
Public Enum MultiColumnPositionModesWindow
	MultiColumnhwndBottom = 1
	MultiColumnhwndNoTopMost = -2
	MultiColumnhwndTop = 0
	MultiColumnhwndTopMost = -1
End Enum
''' <summary>
''' Bit flags combined with Or, e.g. Invalidate Or Erase Or AllChildren = &amp;H1 Or &amp;H4 Or
''' &amp;H80 = &amp;H85; opposing pairs such as Invalidate/Validate use separate bits, so nothing
''' here stops both being set.
''' </summary>
Public Enum MultiColumnMessagesRedrawWindow
	MultiColumnrdwAllChildren = &H0080
	MultiColumnrdwErase = &H0004
	MultiColumnrdwEraseNow = &H0200
	MultiColumnrdwFrame = &H0400
	MultiColumnrdwInternalPaint = &H0002
	MultiColumnrdwUpdateNow = &H0100
	MultiColumnrdwInvalidate = &H0001
	MultiColumnrdwNoChildren = &H0040
	MultiColumnrdwNoErase = &H0020
	MultiColumnrdwNoFrame = &H0800
	MultiColumnrdwNoInternalPaint = &H0010
	MultiColumnrdwValidate = &H0008
End Enum
''' <summary>
''' Sequential codes 0 to 6 with no flag meaning; a default-initialized value is Bumped.
''' </summary>
Public Enum MultiColumnStylesEdge
	MultiColumnBumped = 0
	MultiColumnEtched = 1
	MultiColumnFlat = 2
	MultiColumnInset = 3
	MultiColumnInsetSoft = 4
	MultiColumnRaised = 5
	MultiColumnRaisedSoft = 6
End Enum
''' <summary>
''' Win32 message numbers, compared with equality, not sorted. WinINIChange and SettingChanged are
''' both &amp;H1A, and IME_Composition and IME_KeyLast are both &amp;H10F; for such a value ToString
''' may return either name, so switch on the number, not the text.
''' </summary>
Public Enum MultiColumnMessagesWindow
	''' <summary>
	''' &amp;H464 is User (&amp;H400) plus &amp;H64, inside the range Win32 leaves for a window
	''' class's private messages, as is DialogNotify at &amp;H414.
	''' </summary>
	MultiColumnwmSelectNow = &H0464
	MultiColumnwmNull = &H0000
	MultiColumnwmCreate = &H0001
	MultiColumnwmDestroy = &H0002
	MultiColumnwmMove = &H0003
	MultiColumnwmSize = &H0005
	MultiColumnwmActivate = &H0006
	MultiColumnwmSetFocus = &H0007
	MultiColumnwmKillFocus = &H0008
	MultiColumnwmEnable = &H000A
	MultiColumnwmSetReDraw = &H000B
	MultiColumnwmSetText = &H000C
	MultiColumnwmGetText = &H000D
	MultiColumnwmGetTextLength = &H000E
	MultiColumnwmPaint = &H000F
	MultiColumnwmClose = &H0010
	MultiColumnwmQueryEndSession = &H0011
	MultiColumnwmQuit = &H0012
	MultiColumnwmQueryOpen = &H0013
	MultiColumnwmEraseBackground = &H0014
	MultiColumnwmSysColorChange = &H0015
	MultiColumnwmEndSession = &H0016
	MultiColumnwmShowWindow = &H0018
	MultiColumnwmWinINIChange = &H001A
	MultiColumnwmSettingChanged = &H001A
	MultiColumnwmDevModeChanged = &H001B
	MultiColumnwmActivateApp = &H001C
	MultiColumnwmFontChange = &H001D
	MultiColumnwmTimeChange = &H001E
	MultiColumnwmCancelMode = &H001F
	MultiColumnwmSetCursor = &H0020
	MultiColumnwmMouseActivate = &H0021
	MultiColumnwmChildActivate = &H0022
	MultiColumnwmQueueSync = &H0023
	MultiColumnwmGetMinMaxInfo = &H0024
	MultiColumnwmIconPaint = &H0026
	MultiColumnwmIconEraseBackground = &H0027
	MultiColumnwmNextDialogControl = &H0028
	MultiColumnwmSpoolerStatus = &H002A
	MultiColumnwmDrawItem = &H002B
	MultiColumnwmMeasureItem = &H002C
	MultiColumnwmDeleteItem = &H002D
	MultiColumnwmVKeyToItem = &H002E
	MultiColumnwmCharToItem = &H002F
	MultiColumnwmSetFont = &H0030
	MultiColumnwmGetFont = &H0031
	MultiColumnwmSetHotKey = &H0032
	MultiColumnwmGetHotKey = &H0033
	MultiColumnwmQueryDragIcon = &H0037
	MultiColumnwmCompareItem = &H0039
	MultiColumnwmGetObject = &H003D
	MultiColumnwmCompacting = &H0041
	MultiColumnwmCommNotify = &H0044
	MultiColumnwmWindowPosChanging = &H0046
	MultiColumnwmWindowPosChanged = &H0047
	MultiColumnwmPower = &H0048
	MultiColumnwmCopyData = &H004A
	MultiColumnwmCancelJournal = &H004B
	MultiColumnwmNotify = &H004E
	MultiColumnwmInputLangChangeRequest = &H0050
	MultiColumnwmInputLangChange = &H0051
	MultiColumnwmTCard = &H0052
	MultiColumnwmHelp = &H0053
	MultiColumnwmUserChanged = &H0054
	MultiColumnwmNotifyFormat = &H0055
	MultiColumnwmContextMenu = &H007B
	MultiColumnwmStyleChanging = &H007C
	MultiColumnwmStyleChanged = &H007D
	MultiColumnwmDisplayChanged = &H007E
	MultiColumnwmGetIcon = &H007F
	MultiColumnwmSetIcon = &H0080
	MultiColumnwmNCCreate = &H0081
	MultiColumnwmNCDestroy = &H0082
	MultiColumnwmNCCalcSize = &H0083
	MultiColumnwmNCHitTest = &H0084
	MultiColumnwmNCPaint = &H0085
	MultiColumnwmNCActivate = &H0086
	MultiColumnwmGetDialogCode = &H0087
	MultiColumnwmSyncPaint = &H0088
	MultiColumnwmNCMouseMove = &H00A0
	MultiColumnwmNCLButtonDown = &H00A1
	MultiColumnwmNCLButtonUp = &H00A2
	MultiColumnwmNCLButtonDBLClick = &H00A3
	MultiColumnwmNCRButtonDown = &H00A4
	MultiColumnwmNCRButtonUp = &H00A5
	MultiColumnwmNCRButtonDBLClick = &H00A6
	MultiColumnwmNCMButtonDown = &H00A7
	MultiColumnwmNCMButtonUp = &H00A8
	MultiColumnwmNCMButtonDBLClick = &H00A9
	MultiColumnwmKeyDown = &H0100
	MultiColumnwmKeyUp = &H0101
	MultiColumnwmChar = &H0102
	MultiColumnwmDeadChar = &H0103
	MultiColumnwmSysKeyDown = &H0104
	MultiColumnwmSysKeyUp = &H0105
	MultiColumnwmSysChar = &H0106
	MultiColumnwmSysDeadChar = &H0107
	''' <summary>
	''' KeyLast is an inclusive upper bound, so a keyboard range test is KeyDown (&amp;H100) &lt;= m
	''' &lt;= KeyLast (&amp;H108).
	''' </summary>
	MultiColumnwmKeyLast = &H0108
	MultiColumnwmIME_StartComposition = &H010D
	MultiColumnwmIME_EndComposition = &H010E
	MultiColumnwmIME_Composition = &H010F
	MultiColumnwmIME_KeyLast = &H010F
	MultiColumnwmInitDialog = &H0110
	MultiColumnwmCommand = &H0111
	MultiColumnwmSysCommand = &H0112
	MultiColumnwmTimer = &H0113
	MultiColumnwmHScroll = &H0114
	MultiColumnwmVScroll = &H0115
	MultiColumnwmInitMenu = &H0116
	MultiColumnwmInitMenuPopup = &H0117
	MultiColumnwmMenuSelect = &H011F
	MultiColumnwmMenuChar = &H0120
	MultiColumnwmEnterIdle = &H0121
	MultiColumnwmMenuRButtonUp = &H0122
	MultiColumnwmMenuDrag = &H0123
	MultiColumnwmMenuGetObject = &H0124
	MultiColumnwmUnInitMenuPopUp = &H0125
	MultiColumnwmMenuCommand = &H0126
	''' <summary>
	''' &amp;H19 lies far below the other CTLColor codes (&amp;H132 to &amp;H138), so a range check
	''' over that block misses it.
	''' </summary>
	MultiColumnwmCTLColor = &H0019
	MultiColumnwmCTLColorMsgBox = &H0132
	MultiColumnwmCTLColorEdit = &H0133
	MultiColumnwmCTLColorListBox = &H0134
	MultiColumnwmCTLColorButton = &H0135
	MultiColumnwmCTLColorDialog = &H0136
	MultiColumnwmCTLColorScrollbar = &H0137
	MultiColumnwmCTLColorStatic = &H0138
	MultiColumnwmDialogNotify = &H0414
	MultiColumnwmMouseMove = &H0200
	MultiColumnwmLButtonDown = &H0201
	MultiColumnwmLButtonUp = &H0202
	MultiColumnwmLButtonDBLClick = &H0203
	MultiColumnwmRButtonDown = &H0204
	MultiColumnwmRButtonUp = &H0205
	MultiColumnwmRButtonDBLClick = &H0206
	MultiColumnwmMButtonDown = &H0207
	MultiColumnwmMButtonUp = &H0208
	MultiColumnwmMButtonDBLClick = &H0209
	MultiColumnwmMouseWheel = &H020A
	MultiColumnwmParentNotify = &H0210
	MultiColumnwmEnterMenuLoop = &H0211
	MultiColumnwmExitMenuLoop = &H0212
	MultiColumnwmNextMenu = &H0213
	MultiColumnwmSizing = &H0214
	MultiColumnwmCaptureChanged = &H0215
	MultiColumnwmMoving = &H0216
	MultiColumnwmDeviceChanged = &H0219
	MultiColumnwmMDICreate = &H0220
	MultiColumnwmMDIDestroy = &H0221
	MultiColumnwmMDIActivate = &H0222
	MultiColumnwmMDIRestore = &H0223
	MultiColumnwmMDINext = &H0224
	MultiColumnwmMDIMaximize = &H0225
	MultiColumnwmMDITile = &H0226
	MultiColumnwmMDICascade = &H0227
	MultiColumnwmMDIIconArrange = &H0228
	MultiColumnwmMDIGetActive = &H0229
	MultiColumnwmMDISetMenu = &H0230
	MultiColumnwmEnterSizeMove = &H0231
	MultiColumnwmExitSizeMove = &H0232
	MultiColumnwmDropFiles = &H0233
	MultiColumnwmMDIRefreshMenu = &H0234
	MultiColumnwmIME_SetContext = &H0281
	MultiColumnwmIME_Notify = &H0282
	MultiColumnwmIME_Control = &H0283
	MultiColumnwmIME_CompositionFull = &H0284
	MultiColumnwmIME_Select = &H0285
	MultiColumnwmIME_Char = &H0286
	MultiColumnwmIME_Request = &H0288
	MultiColumnwmIME_KeyDown = &H0290
	MultiColumnwmIME_KeyUp = &H0291
	MultiColumnwmMouseHover = &H02A1
	MultiColumnwmMouseLeave = &H02A3
	MultiColumnwmCut = &H0300
	MultiColumnwmCopy = &H0301
	MultiColumnwmPaste = &H0302
	MultiColumnwmClear = &H0303
	MultiColumnwmUndo = &H0304
	MultiColumnwmRenderFormat = &H0305
	MultiColumnwmRenderAllFormats = &H0306
	MultiColumnwmDestroyClipboard = &H0307
	MultiColumnwmDrawClipboard = &H0308
	MultiColumnwmPaintClipboard = &H0309
	MultiColumnwmVScrollClipboard = &H030A
	MultiColumnwmSizeClipboard = &H030B
	MultiColumnwmAskCBFormatName = &H030C
	MultiColumnwmChangeCBChain = &H030D
	MultiColumnwmHScrollClipboard = &H030E
	MultiColumnwmQueryNewPalette = &H030F
	MultiColumnwmPaletteIsChanging = &H0310
	MultiColumnwmPaletteChanged = &H0311
	MultiColumnwmHotKey = &H0312
	MultiColumnwmPrint = &H0317
	MultiColumnwmPrintClient = &H0318
	''' <summary>
	''' First/Last pairs are inclusive range bounds, not single messages, e.g. AFXFirst &amp;H360 to
	''' AFXLast &amp;H37F spans 32 numbers.
	''' </summary>
	MultiColumnwmHandHeldFirst = &H0358
	MultiColumnwmHandHeldLast = &H035F
	MultiColumnwmAFXFirst = &H0360
	MultiColumnwmAFXLast = &H037F
	MultiColumnwmPenWinFirst = &H0380
	MultiColumnwmPenWinLast = &H038F
	''' <summary>
	''' App and User are bases for application-defined codes; adding an offset gives a private
	''' message, e.g. User + 5 = &amp;H405.
	''' </summary>
	MultiColumnwmApp = &H8000
	MultiColumnwmUser = &H0400
End Enum
''' <summary>
''' Each reflected code is the message number plus the &amp;H2000 base, e.g. Command = &amp;H2000 +
''' &amp;H111 = &amp;H2111 and Notify = &amp;H2000 + &amp;H4E = &amp;H204E; subtracting the base
''' recovers the message, and changing a value in the message enum moves the reflected code with it.
''' </summary>
Public Enum MultiColumnMessagesReflected
	MultiColumnocmBase = &H2000
	MultiColumnocmCommand = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCommand
	MultiColumnocmCTLColorButton = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCTLColorButton
	MultiColumnocmCTLColorEdit = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCTLColorEdit
	MultiColumnocmCTLColorDialog = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCTLColorDialog
	MultiColumnocmCTLColorListBox = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCTLColorListBox
	MultiColumnocmCTLColorMsgBox = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCTLColorMsgBox
	MultiColumnocmCTLColorScrollbar = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCTLColorScrollbar
	MultiColumnocmCTLColorStatic = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCTLColorStatic
	MultiColumnocmCTLColor = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCTLColor
	MultiColumnocmDrawItem = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmDrawItem
	MultiColumnocmMeasureItem = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmMeasureItem
	MultiColumnocmDeleteItem = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmDeleteItem
	MultiColumnocmVKeyToItem = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmVKeyToItem
	MultiColumnocmCharToItem = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCharToItem
	MultiColumnocmCompareItem = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmCompareItem
	MultiColumnocmHScroll = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmHScroll
	MultiColumnocmVScroll = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmVScroll
	MultiColumnocmParentNotify = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmParentNotify
	MultiColumnocmNotify = MultiColumnocmBase + MultiColumnMessagesWindow.MultiColumnwmNotify
End Enum
''' <summary>
''' Negative slot indexes for the Win32 get/set window-long calls, e.g. -16 selects the style bits
''' and -20 the extended style bits defined below.
''' </summary>
Public Enum MultiColumnPropertiesWindow
	MultiColumngwlExStyle = -20
	MultiColumngwlHInstance = -6
	MultiColumngwlParentHandle = -8
	MultiColumngwlID = -12
	MultiColumngwlStyle = -16
	MultiColumngwlUserData = -21
	MultiColumngwlWndProc = -4
End Enum
''' <summary>
''' Exact show-command codes, not flags; Maximize and ShowMaximized are both 3, so converting 3 back
''' to a name may give either.
''' </summary>
Public Enum MultiColumnModesWindowShow
	MultiColumnswHide = 0
	MultiColumnswMaximize = 3
	MultiColumnswMinimize = 6
	MultiColumnswRestore = 9
	MultiColumnswShow = 5
	MultiColumnswShowDefault = 10
	MultiColumnswShowMaximized = 3
	MultiColumnswShowMinimized = 2
	MultiColumnswShowMinNoActive = 7
	MultiColumnswShowNA = 8
	MultiColumnswShowNoActivate = 4
	MultiColumnswShowNormal = 1
End Enum
''' <summary>
''' Style bits combined with Or. Group and MinimizeBox share &amp;H20000, TabStop and MaximizeBox
''' share &amp;H10000, SizeBox and ThickFrame share &amp;H40000, and OverLapped and Tiled are 0, so
''' a bit test can't tell these aliases apart.
''' </summary>
Public Enum MultiColumnStylesWindow
	MultiColumnwsActiveCaption = &H00000001
	MultiColumnwsBorder = &H00800000
	MultiColumnwsCaption = &H00C00000
	MultiColumnwsChild = &H40000000
	MultiColumnwsClipChildren = &H02000000
	MultiColumnwsClipSiblings = &H04000000
	MultiColumnwsDisabled = &H08000000
	MultiColumnwsDialogFrame = &H00400000
	MultiColumnwsGroup = &H00020000
	''' <summary>
	''' Group Or TabStop: &amp;H20000 Or &amp;H10000 = &amp;H30000.
	''' </summary>
	MultiColumnwsGT = &H00030000
	MultiColumnwsHScroll = &H00100000
	MultiColumnwsMaximizeBox = &H00010000
	MultiColumnwsMinimize = &H20000000
	MultiColumnwsMaximize = &H01000000
	MultiColumnwsMinimizeBox = &H00020000
	MultiColumnwsOverLapped = &H00000000
	''' <summary>
	''' Caption Or SysMenu Or ThickFrame Or MinimizeBox Or MaximizeBox = &amp;HCF0000 (OverLapped
	''' adds 0); it refers to members declared further down, which is allowed because nothing is
	''' circular, and TiledWindow has the same value.
	''' </summary>
	MultiColumnwsOverLappedWindow = MultiColumnStylesWindow.MultiColumnwsOverLapped Or MultiColumnStylesWindow.MultiColumnwsCaption Or MultiColumnStylesWindow.MultiColumnwsSysMenu Or MultiColumnStylesWindow.MultiColumnwsThickFrame Or MultiColumnStylesWindow.MultiColumnwsMinimizeBox Or MultiColumnStylesWindow.MultiColumnwsMaximizeBox
	''' <summary>
	''' Only the sign bit is set, so in this Integer enum the value is -2147483648, and PopUpWindow
	''' (adding &amp;H800000 and &amp;H80000) is &amp;H80880000, also negative; test these with And,
	''' not with greater-than.
	''' </summary>
	MultiColumnwsPopUp = &H80000000
	MultiColumnwsPopUpWindow = MultiColumnStylesWindow.MultiColumnwsPopUp Or MultiColumnStylesWindow.MultiColumnwsBorder Or MultiColumnStylesWindow.MultiColumnwsSysMenu
	MultiColumnwsSizeBox = &H00040000
	MultiColumnwsSysMenu = &H00080000
	MultiColumnwsTabStop = &H00010000
	MultiColumnwsThickFrame = &H00040000
	MultiColumnwsTiled = &H00000000
	MultiColumnwsTiledWindow = MultiColumnStylesWindow.MultiColumnwsOverLapped Or MultiColumnStylesWindow.MultiColumnwsCaption Or MultiColumnStylesWindow.MultiColumnwsSysMenu Or MultiColumnStylesWindow.MultiColumnwsThickFrame Or MultiColumnStylesWindow.MultiColumnwsMinimizeBox Or MultiColumnStylesWindow.MultiColumnwsMaximizeBox
	MultiColumnwsVisible = &H10000000
	MultiColumnwsVScroll = &H00200000
End Enum
''' <summary>
''' Extended-style bits combined with Or. Left, LTRReading and ScrollbarRight are 0, so (style And
''' Left) &lt;&gt; 0 is never true; check that Right, RTLReading or ScrollbarLeft is clear instead.
''' </summary>
Public Enum MultiColumnStylesExWindow
	MultiColumnwsDialogModalFrame = &H00000001
	MultiColumnwsNoParentNotify = &H00000004
	MultiColumnwsTopMost = &H00000008
	MultiColumnwsAcceptFiles = &H00000010
	MultiColumnwsTransparent = &H00000020
	MultiColumnwsMDIChild = &H00000040
	MultiColumnwsToolWindow = &H00000080
	MultiColumnwsWindowEdge = &H00000100
	MultiColumnwsClientEdge = &H00000200
	MultiColumnwsContextHelp = &H00000400
	MultiColumnwsRight = &H00001000
	MultiColumnwsLeft = &H00000000
	MultiColumnwsRTLReading = &H00002000
	MultiColumnwsLTRReading = &H00000000
	MultiColumnwsScrollbarLeft = &H00004000
	MultiColumnwsScrollbarRight = &H00000000
	MultiColumnwsControlParent = &H00010000
	MultiColumnwsStaticEdge = &H00020000
	MultiColumnwsAppWindow = &H00040000
	''' <summary>
	''' &amp;H100 Or &amp;H200 = &amp;H300; PaletteWindow below is &amp;H100 Or &amp;H80 Or &amp;H8
	''' = &amp;H188.
	''' </summary>
	MultiColumnwsOverlappedWindow = MultiColumnStylesExWindow.MultiColumnwsWindowEdge Or MultiColumnStylesExWindow.MultiColumnwsClientEdge
	MultiColumnwsPaletteWindow = MultiColumnStylesExWindow.MultiColumnwsWindowEdge Or MultiColumnStylesExWindow.MultiColumnwsToolWindow Or MultiColumnStylesExWindow.MultiColumnwsTopMost
	MultiColumnwsLayered = &H00080000
End Enum
''' <summary>
''' Codes count down from First (0), so they are negative: CustomDraw is -12 and NCHitTest is -14.
''' </summary>
Public Enum MultiColumnMessagesNotification
	MultiColumnnmFirst = 0
	MultiColumnnmCustomDraw = (MultiColumnnmFirst - 12)
	MultiColumnnmNCHitTest = (MultiColumnnmFirst - 14)
End Enum
''' <summary>
''' Stages 1 to 4 are sequential codes, not separate bits: PreErase (3) equals PrePaint Or
''' PostPaint, so compare the stage with equality. Item and SubItem are real bits on top, e.g.
''' ItemPrePaint = &amp;H10000 Or 1 = &amp;H10001.
''' </summary>
Public Enum MultiColumnStateFlagsCustomDraw
	MultiColumncddsPrePaint = &H00000001
	MultiColumncddsPostPaint = &H00000002
	MultiColumncddsPreErase = &H00000003
	MultiColumncddsPostErase = &H00000004
	MultiColumncddsItem = &H00010000
	MultiColumncddsItemPrePaint = (MultiColumncddsItem Or MultiColumncddsPrePaint)
	MultiColumncddsItemPostPaint = (MultiColumncddsItem Or MultiColumncddsPostPaint)
	MultiColumncddsItemPreErase = (MultiColumncddsItem Or MultiColumncddsPreErase)
	MultiColumncddsItemPostErase = (MultiColumncddsItem Or MultiColumncddsPostErase)
	MultiColumncddsSubItem = &H00020000
End Enum
''' <summary>
''' Combined with Or; DoDefault is 0 and adds nothing, and NotifyItemDraw and NotifySubItemDraw
''' share &amp;H20, so either name sets the same bit.
''' </summary>
Public Enum MultiColumnReturnFlagsCustomDraw
	MultiColumncdrfDoDefault = &H00000000
	MultiColumncdrfNewFont = &H00000002
	MultiColumncdrfSkipDefault = &H00000004
	MultiColumncdrfNotifyPostPaint = &H00000010
	MultiColumncdrfNotifyItemDraw = &H00000020
	MultiColumncdrfNotifySubItemDraw = &H00000020
	MultiColumncdrfNotifyPostErase = &H00000040
End Enum
''' <summary>
''' Event codes sent with the device-change message (&amp;H219 above): 32768 is &amp;H8000 and 32772
''' is &amp;H8004, compared with equality.
''' </summary>
Public Enum MultiColumnMessagesDeviceChange
	MultiColumndbtDeviceArrival = 32768
	MultiColumndbtDeviceRemoveComplete = 32772
End Enum
''' <summary>
''' Flags combined with Or, e.g. NoMove Or NoSize Or NoZOrder = &amp;H2 Or &amp;H1 Or &amp;H4 =
''' &amp;H7 keeps position, size and Z-order; DrawFrame and FrameChanged share &amp;H20, and
''' NoOwnerZOrder and NoReposition share &amp;H200.
''' </summary>
Public Enum MultiColumnModesWindowSize
	MultiColumnswpDrawFrame = &H20
	MultiColumnswpFrameChanged = &H20
	MultiColumnswpHideWindow = &H80
	MultiColumnswpNoActivate = &H10
	MultiColumnswpNoCopyBits = &H100
	MultiColumnswpNoMove = &H2
	MultiColumnswpNoOwnerZOrder = &H200
	MultiColumnswpNoRedraw = &H8
	MultiColumnswpNoReposition = &H200
	MultiColumnswpNoSendChanging = &H400
	MultiColumnswpNoSize = &H1
	MultiColumnswpNoZOrder = &H4
	MultiColumnswpShowWindow = &H40
End Enum
Public Enum MultiColumnModesImage
	MultiColumnNormal = 0
	MultiColumnStretched = 1
	MultiColumnTiled = 2
End Enum
''' <summary>
''' No explicit values, so the members take 0 to 4 in declaration order (Left 0 through Center 4);
''' inserting or reordering members shifts every later value.
''' </summary>
Public Enum MultiColumnAlignmentsImage
	MultiColumnLeft
	MultiColumnTop
	MultiColumnRight
	MultiColumnBottom
	MultiColumnCenter
End Enum
''' <summary>
''' Two Int32 fields in x, y order, matching the Win32 point layout; a VB Structure is laid out
''' sequentially by default, so the field order must stay as declared for marshaling.
''' </summary>
Public Structure MultiColumnAPIPOINT
    Public MultiColumnx As Int32
    Public MultiColumny As Int32
End Structure
''' <summary>
''' Five points in the fixed order of the Win32 min/max-info record used with the &amp;H24 message,
''' 40 bytes in all; reordering fields would read values from the wrong offsets.
''' </summary>
Public Structure MultiColumnINFOMINMAX
    Public MultiColumnReserved As MultiColumnAPIPOINT
    Public MultiColumnMaxSize As MultiColumnAPIPOINT
    Public MultiColumnMaxPosition As MultiColumnAPIPOINT
    Public MultiColumnMinTrackSize As MultiColumnAPIPOINT
    Public MultiColumnMaxTrackSize As MultiColumnAPIPOINT
End Structure
''' <summary>
''' Absolute edge coordinates, not a size: width is Right - Left and height Bottom - Top, e.g. Left
''' 10 and Right 110 give width 100.
''' </summary>
Public Structure MultiColumnRECTANG
    Public MultiColumnLeft As Int32
    Public MultiColumnTop As Int32
    Public MultiColumnRight As Int32
    Public MultiColumnBottom As Int32
End Structure
End Namespace
