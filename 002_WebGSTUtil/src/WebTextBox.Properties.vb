''' <summary>
''' The rest of WebTextBox: the property names the designers set (frm_RegistrationMU). Where the
''' control already has the property under another name (Max, Min, DecimalPlace, StringFormat,
''' BaloonToolTip, EnterColor, TextAlign, ToolTip...), these names read and write that one; the rest
''' keep the value the designer gives.
''' </summary>
Partial Public Class WebTextBox

    ''' <summary>
    ''' These defaults, SystemColors.Control and SystemColors.GrayText, give the system's disabled
    ''' colours when the designer never sets these properties.
    ''' </summary>
    Private m_DisabledBackColor As Color = SystemColors.Control
    Private m_DisabledForeColor As Color = SystemColors.GrayText
    ''' <summary>
    ''' The focus border starts black until the designer gives another colour.
    ''' </summary>
    Private m_FocusBorderColor As Color = Color.Black
    Private m_Image As Image
    ''' <summary>
    ''' ContextMenuVisible starts True; the other non-colour fields start at Nothing or 0.
    ''' </summary>
    Private m_ContextMenuVisible As Boolean = True
    Private m_ScaleDigits As Integer
    ''' <summary>
    ''' Starts at NotDefine (0), the only named WeekDayBitFlag member, so any other value stored
    ''' here is a flag combination with no name of its own.
    ''' </summary>
    Private m_Text_Weekde As WebDate.WeekDayBitFlag = WebDate.WeekDayBitFlag.NotDefine

    ''' <summary>
    ''' Maximum and Minimum are Max and Min under other names; writing either name changes the one
    ''' shared value.
    ''' </summary>
    Public Property Maximum() As Double
        Get
            Return Me.Max
        End Get
        Set(ByVal value As Double)
            Me.Max = value
        End Set
    End Property

    Public Property Minimum() As Double
        Get
            Return Me.Min
        End Get
        Set(ByVal value As Double)
            Me.Min = value
        End Set
    End Property

    ''' <summary>
    ''' The Short goes to DecimalPlace unchanged; nothing here checks its range, so negative values
    ''' pass through.
    ''' </summary>
    Public Property DecimalPlaces() As Short
        Get
            Return Me.DecimalPlace
        End Get
        Set(ByVal value As Short)
            Me.DecimalPlace = value
        End Set
    End Property

    ''' <summary>
    ''' Writes StringFormat, the same WebString.StringCase kind of value that WebString.TextCase
    ''' passes to ConvertCase.
    ''' </summary>
    Public Property StringCase() As WebString.StringCase
        Get
            Return Me.StringFormat
        End Get
        Set(ByVal value As WebString.StringCase)
            Me.StringFormat = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the very object BaloonToolTip holds, so TipWidth below works on whatever balloon is
    ''' set through either name.
    ''' </summary>
    Public Property BaloonTTip() As WebBaloonTTip
        Get
            Return Me.BaloonToolTip
        End Get
        Set(ByVal value As WebBaloonTTip)
            Me.BaloonToolTip = value
        End Set
    End Property

    ''' <summary>The back colour while the control has the focus (EnterColor).</summary>
    Public Property ActiveBackColor() As Color
        Get
            ' ActiveBackColor and FocusColor share EnterColor, so they can never hold different
            ' colours; whichever the designer sets last wins.
            Return Me.EnterColor
        End Get
        Set(ByVal value As Color)
            Me.EnterColor = value
        End Set
    End Property

    ''' <summary>The back colour while the control has the focus (EnterColor).</summary>
    Public Property FocusColor() As Color
        Get
            Return Me.EnterColor
        End Get
        Set(ByVal value As Color)
            Me.EnterColor = value
        End Set
    End Property

    ''' <summary>
    ''' Text_Alignment is TextAlign under another name, with the same HorizontalAlignment values.
    ''' </summary>
    Public Property Text_Alignment() As HorizontalAlignment
        Get
            Return Me.TextAlign
        End Get
        Set(ByVal value As HorizontalAlignment)
            Me.TextAlign = value
        End Set
    End Property

    ''' <summary>
    ''' The Long goes to ToolTipDelayTime unchanged, so the delay's unit is whatever
    ''' ToolTipDelayTime uses.
    ''' </summary>
    Public Property TipDelay() As Long
        Get
            Return Me.ToolTipDelayTime
        End Get
        Set(ByVal value As Long)
            Me.ToolTipDelayTime = value
        End Set
    End Property

    ''' <summary>
    ''' On the text box, TipFont is ToolTipFont, not the balloon's own TipFont member.
    ''' </summary>
    Public Property TipFont() As Font
        Get
            Return Me.ToolTipFont
        End Get
        Set(ByVal value As Font)
            Me.ToolTipFont = value
        End Set
    End Property

    ''' <summary>
    ''' The tooltip's text colour is read from and written to ToolTipForeColor.
    ''' </summary>
    Public Property TipForeColor() As Color
        Get
            Return Me.ToolTipForeColor
        End Get
        Set(ByVal value As Color)
            Me.ToolTipForeColor = value
        End Set
    End Property

    ''' <summary>The width of the control's balloon tooltip.</summary>
    Public Property TipWidth() As Integer
        Get
            ' BaloonToolTip must be set first: if it is Nothing, both reading and writing TipWidth
            ' throw NullReferenceException.
            Return Me.BaloonToolTip.Width
        End Get
        Set(ByVal value As Integer)
            Me.BaloonToolTip.Width = value
        End Set
    End Property

    ''' <summary>
    ''' This colour and the ones below are only stored; the setters don't touch any other property.
    ''' </summary>
    Public Property DisabledBackColor() As Color
        Get
            Return m_DisabledBackColor
        End Get
        Set(ByVal value As Color)
            m_DisabledBackColor = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at SystemColors.GrayText and is stored as given.
    ''' </summary>
    Public Property DisabledForeColor() As Color
        Get
            Return m_DisabledForeColor
        End Get
        Set(ByVal value As Color)
            m_DisabledForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given; its starting value is Color.Black.
    ''' </summary>
    Public Property FocusBorderColor() As Color
        Get
            Return m_FocusBorderColor
        End Get
        Set(ByVal value As Color)
            m_FocusBorderColor = value
        End Set
    End Property

    ''' <summary>
    ''' Keeps the image reference it is given, without copying it.
    ''' </summary>
    Public Property Image() As Image
        Get
            Return m_Image
        End Get
        Set(ByVal value As Image)
            m_Image = value
        End Set
    End Property

    ''' <summary>
    ''' Starts True and is stored as given.
    ''' </summary>
    Public Property ContextMenuVisible() As Boolean
        Get
            Return m_ContextMenuVisible
        End Get
        Set(ByVal value As Boolean)
            m_ContextMenuVisible = value
        End Set
    End Property

    ''' <summary>
    ''' Starts at 0 and is stored without a range check.
    ''' </summary>
    Public Property ScaleDigits() As Integer
        Get
            Return m_ScaleDigits
        End Get
        Set(ByVal value As Integer)
            m_ScaleDigits = value
        End Set
    End Property

    ''' <summary>
    ''' Any WeekDayBitFlag value is accepted, including combinations that have no named member.
    ''' </summary>
    Public Property Text_Weekde() As WebDate.WeekDayBitFlag
        Get
            Return m_Text_Weekde
        End Get
        Set(ByVal value As WebDate.WeekDayBitFlag)
            m_Text_Weekde = value
        End Set
    End Property
End Class
