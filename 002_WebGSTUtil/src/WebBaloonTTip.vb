''' <summary>
''' The rest of WebBaloonTTip: the balloon settings the designers set (frm_RegistrationMU), and the
''' ToolTip-style names under which callers reach members the class already has (IconType is Icon,
''' Text is TipText, Font is TipFont, IsBalloon is CreateToolTip, Hide is Destroy).
''' </summary>
Partial Public Class WebBaloonTTip

    ''' <summary>
    ''' Backing fields for the plain balloon settings below; none has an initialiser, so each starts
    ''' at its type's default (0, False or Nothing) until the designer sets it.
    ''' </summary>
    Private m_AutoCloseDelay As Integer
    Private m_AutoCloseEnabled As Boolean
    Private m_BorderWidth As Integer
    Private m_CornerRadius As Integer
    Private m_KeepBaloonTTipContent As Boolean
    Private m_TitleImage As Image
    Private m_Width As Integer

    ''' <summary>
    ''' Reads and writes the same Icon value, so setting IconType or Icon changes what both return.
    ''' </summary>
    Public Property IconType() As IconTypeEnum
        Get
            Return Me.Icon
        End Get
        Set(ByVal value As IconTypeEnum)
            Me.Icon = value
        End Set
    End Property

    ''' <summary>
    ''' Text and TipText are one value: setting either changes what the other returns.
    ''' </summary>
    Public Property Text() As String
        Get
            Return Me.TipText
        End Get
        Set(ByVal value As String)
            Me.TipText = value
        End Set
    End Property

    ''' <summary>
    ''' Font and TextFont below both map to TipFont, so three names share one font and the last one
    ''' set wins.
    ''' </summary>
    Public Property Font() As Font
        Get
            Return Me.TipFont
        End Get
        Set(ByVal value As Font)
            Me.TipFont = value
        End Set
    End Property

    Public Property TextFont() As Font
        Get
            Return Me.TipFont
        End Get
        Set(ByVal value As Font)
            Me.TipFont = value
        End Set
    End Property

    ''' <summary>Creates the tooltip window on the given parent window (CreateToolTip).</summary>
    Public Function IsBalloon(ByVal wnd_parent As Integer) As Boolean
        ' No style check happens here: the result is just what CreateToolTip returns for the given
        ' parent window handle.
        Return Me.CreateToolTip(wnd_parent)
    End Function

    ''' <summary>Takes the tooltip off the screen (Destroy).</summary>
    Public Sub Hide()
        ' Hide and Destroy are one action, so code that calls Hide gets exactly Destroy's effect.
        Me.Destroy()
    End Sub

    ''' <summary>
    ''' Stored as given, with no unit or range check, so 0 or a negative delay is kept.
    ''' </summary>
    Public Property AutoCloseDelay() As Integer
        Get
            Return m_AutoCloseDelay
        End Get
        Set(ByVal value As Integer)
            m_AutoCloseDelay = value
        End Set
    End Property

    ''' <summary>
    ''' Stored apart from AutoCloseDelay; neither setter touches the other value.
    ''' </summary>
    Public Property AutoCloseEnabled() As Boolean
        Get
            Return m_AutoCloseEnabled
        End Get
        Set(ByVal value As Boolean)
            m_AutoCloseEnabled = value
        End Set
    End Property

    ''' <summary>
    ''' Plain stored number with no bounds check, so negative widths are accepted.
    ''' </summary>
    Public Property BorderWidth() As Integer
        Get
            Return m_BorderWidth
        End Get
        Set(ByVal value As Integer)
            m_BorderWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Like BorderWidth, kept as given without any range check.
    ''' </summary>
    Public Property CornerRadius() As Integer
        Get
            Return m_CornerRadius
        End Get
        Set(ByVal value As Integer)
            m_CornerRadius = value
        End Set
    End Property

    Public Property KeepBaloonTTipContent() As Boolean
        Get
            Return m_KeepBaloonTTipContent
        End Get
        Set(ByVal value As Boolean)
            m_KeepBaloonTTipContent = value
        End Set
    End Property

    ''' <summary>
    ''' The setter keeps the reference it is given, without copying the image.
    ''' </summary>
    Public Property TitleImage() As Image
        Get
            Return m_TitleImage
        End Get
        Set(ByVal value As Image)
            m_TitleImage = value
        End Set
    End Property

    ''' <summary>
    ''' WebTextBox.TipWidth reads and writes this value through the text box's BaloonToolTip.
    ''' </summary>
    Public Property Width() As Integer
        Get
            Return m_Width
        End Get
        Set(ByVal value As Integer)
            m_Width = value
        End Set
    End Property
End Class
