Imports System.Drawing.Drawing2D

''' <summary>
''' Button painted over with a vertical gradient from cuteColor1 (top) to cuteColor2 (bottom),
''' each colour with its own alpha (cuteTransParent1/2, 0 to 255); cuteFont is the text font.
''' </summary>
Public Class WebButton
    Inherits System.Windows.Forms.Button

    ''' <summary>
    ''' Defaults paint a light-to-dark grey wash. With both alphas at 64, the gradient is about a
    ''' quarter opaque (64 of 255), so the standard face stays visible beneath it.
    ''' </summary>
    Private m_Color1 As Color = Color.LightGray
    Private m_Color2 As Color = Color.DarkGray
    ''' <summary>
    ''' Stored as given. A value outside 0 to 255 reaches Color.FromArgb in OnPaint, which then
    ''' throws ArgumentException.
    ''' </summary>
    Private m_Transparent1 As Integer = 64
    Private m_Transparent2 As Integer = 64

    Public Property cuteColor1() As Color
        Get
            Return m_Color1
        End Get
        Set(ByVal value As Color)
            m_Color1 = value
            ' Invalidate queues a repaint so the new colour shows at once; the other three
            ' gradient setters do the same.
            Me.Invalidate()
        End Set
    End Property

    Public Property cuteColor2() As Color
        Get
            Return m_Color2
        End Get
        Set(ByVal value As Color)
            m_Color2 = value
            Me.Invalidate()
        End Set
    End Property

    Public Property cuteTransParent1() As Integer
        Get
            Return m_Transparent1
        End Get
        Set(ByVal value As Integer)
            m_Transparent1 = value
            Me.Invalidate()
        End Set
    End Property

    Public Property cuteTransParent2() As Integer
        Get
            Return m_Transparent2
        End Get
        Set(ByVal value As Integer)
            m_Transparent2 = value
            Me.Invalidate()
        End Set
    End Property

    Public Property cuteFont() As Font
        Get
            Return Me.Font
        End Get
        Set(ByVal value As Font)
            Me.Font = value
        End Set
    End Property

    Protected Overrides Sub OnPaint(ByVal pevent As PaintEventArgs)
        ' The base draws the normal face and text first, and the translucent fill then lies over
        ' both.
        MyBase.OnPaint(pevent)
        ' LinearGradientBrush throws on a rectangle with zero width or height, which a collapsed
        ' button has.
        If Me.ClientRectangle.Width = 0 OrElse Me.ClientRectangle.Height = 0 Then Exit Sub
        Dim c1 As Color = Color.FromArgb(m_Transparent1, m_Color1)
        Dim c2 As Color = Color.FromArgb(m_Transparent2, m_Color2)
        ' A new brush is built on every paint, and Using disposes it when the fill is done.
        Using b As New LinearGradientBrush(Me.ClientRectangle, c1, c2, 90.0F)
            pevent.Graphics.FillRectangle(b, Me.ClientRectangle)
        End Using
    End Sub

End Class
