''' <summary>
''' The balloon tooltip that WebListView and WebCombo carry. It is WebGSTUtil's WebBaloonTTip under
''' the name the designers use, with the designers' own enum names and the ToolTip-style aliases
''' (IconType, Text, Font, AutoPopDelay, InitialDelay) of its properties.
''' </summary>
Public Class NewCBToolTip
    Inherits WebGSTUtil.WebBaloonTTip
    Implements IDisposable

    Private m_ReshowDelay As Integer
    Private m_ShowAlways As Boolean
    Private m_Enabled As Boolean = True
    Private m_MaxWidth As Integer

    ''' <summary>
    ''' Same values as WebBaloonTTip.IconTypeEnum.
    ''' </summary>
    Public Enum ttIconType
        ttIconNone
        ttIconInfo
        ttIconWarning
        ttIconError
        IconNone = ttIconNone
    End Enum

    ''' <summary>
    ''' Same values as WebBaloonTTip.StyleEnum.
    ''' </summary>
    Public Enum ttStyleEnum
        ttStyleStandard
        ttStyleBallonTip
        Simple = ttStyleStandard
    End Enum

    Public Shadows Property Icon() As ttIconType
        Get
            Return CType(MyBase.Icon, ttIconType)
        End Get
        Set(ByVal value As ttIconType)
            MyBase.Icon = CType(value, WebGSTUtil.WebBaloonTTip.IconTypeEnum)
        End Set
    End Property

    Public Shadows Property IconType() As ttIconType
        Get
            Return Me.Icon
        End Get
        Set(ByVal value As ttIconType)
            Me.Icon = value
        End Set
    End Property

    Public Shadows Property Style() As ttStyleEnum
        Get
            Return CType(MyBase.Style, ttStyleEnum)
        End Get
        Set(ByVal value As ttStyleEnum)
            MyBase.Style = CType(value, WebGSTUtil.WebBaloonTTip.StyleEnum)
        End Set
    End Property

    Public Shadows Property Text() As String
        Get
            Return Me.TipText
        End Get
        Set(ByVal value As String)
            Me.TipText = value
        End Set
    End Property

    Public Shadows Property Font() As Font
        Get
            Return Me.TipFont
        End Get
        Set(ByVal value As Font)
            Me.TipFont = value
        End Set
    End Property

    Public Property AutoPopDelay() As Integer
        Get
            Return Me.VisibleTime
        End Get
        Set(ByVal value As Integer)
            Me.VisibleTime = value
        End Set
    End Property

    Public Property InitialDelay() As Integer
        Get
            Return Me.DelayTime
        End Get
        Set(ByVal value As Integer)
            Me.DelayTime = value
        End Set
    End Property

    Public Property ReshowDelay() As Integer
        Get
            Return m_ReshowDelay
        End Get
        Set(ByVal value As Integer)
            m_ReshowDelay = value
        End Set
    End Property

    Public Property ShowAlways() As Boolean
        Get
            Return m_ShowAlways
        End Get
        Set(ByVal value As Boolean)
            m_ShowAlways = value
        End Set
    End Property

    Public Property Enabled() As Boolean
        Get
            Return m_Enabled
        End Get
        Set(ByVal value As Boolean)
            m_Enabled = value
        End Set
    End Property

    Public Property MaxWidth() As Integer
        Get
            Return m_MaxWidth
        End Get
        Set(ByVal value As Integer)
            m_MaxWidth = value
        End Set
    End Property

    ''' <summary>
    ''' Destroys the tooltip window, if one was created.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Me.Destroy()
    End Sub

End Class
