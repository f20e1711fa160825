' Holds one colour both as RGB bytes and as hue, luminance and saturation, and keeps the two forms
' in step. Each RGB change recomputes the HLS values through CalculateHLS. Each HLS change
' rebuilds the bytes through CalculateRGB, which calls ComponentFromHue once per channel. Setters
' skip recomputation when the value is unchanged. HLS inputs are range-checked: hue from 0 to 360,
' and luminance and saturation from 0 to 1. DarkenColor and LightenColor scale luminance and then
' rebuild RGB.
Imports System.Runtime.CompilerServices

Namespace WebControlCombo
Public Class HLSARGBColor
    'Variables
    Private mRed As Byte
    Private mGreen As Byte
    Private mBlue As Byte
    Private mHue As Double
    Private mLuminance As Double
    Private mSaturation As Double
    'Constructors
    Public Sub New()

    End Sub 'New
    ''' <summary>
    ''' Integer arguments such as New HLSARGBColor(255, 0, 0) bind to the Double overload below,
    ''' because widening beats narrowing. Pass Byte values to get the RGB constructor.
    ''' </summary>
    Public Sub New(ByVal Red As Byte, ByVal Green As Byte, ByVal Blue As Byte)
        mRed = Red
        mBlue = Blue
        mGreen = Green
        CalculateHLS()
    End Sub 'New
    Public Sub New(ByVal Hue As Double, ByVal Luminance As Double, ByVal Saturation As Double)
        If Saturation < 0 OrElse Saturation > 1 Then Throw New ArgumentOutOfRangeException("Saturation", "Value must be between 0 and 1")
        If Hue < 0 OrElse Hue > 360 Then Throw New ArgumentOutOfRangeException("Hue", "Value must be between 0 and 360")
        If Luminance < 0 OrElse Luminance > 1 Then Throw New ArgumentOutOfRangeException("Luminance", "Value must be between 0 and 1")
        mHue = Hue
        mLuminance = Luminance
        mSaturation = Saturation
        CalculateRGB()
    End Sub 'New
    Public Sub New(ByVal Color As Color)
        mRed = Color.R
        mGreen = Color.G
        mBlue = Color.B
        CalculateHLS()
    End Sub 'New
    'Properties
    Public Property [Blue]() As Byte
        Get
            Blue = mBlue
        End Get
        Set(ByVal Value As Byte)
            If mBlue <> Value Then
                mBlue = Value
                CalculateHLS()
            End If
        End Set
    End Property 'Blue
    Public Property Color() As Color
        Get
            ' FromArgb with three components gives an opaque colour, so any alpha passed to the
            ' setter is lost.
            Color = System.Drawing.Color.FromArgb(mRed, mGreen, mBlue)
        End Get
        Set(ByVal Value As Color)
            mRed = Value.R
            mGreen = Value.G
            mBlue = Value.B
            CalculateHLS()
        End Set
    End Property 'Color
    Public Property [Green]() As Byte
        Get
            Green = mGreen
        End Get
        Set(ByVal Value As Byte)
            If mGreen <> Value Then
                mGreen = Value
                CalculateHLS()
            End If
        End Set
    End Property 'Green
    Public Property Hue() As Double
        Get
            Hue = mHue
        End Get
        Set(ByVal Value As Double)
            If mHue <> Value Then
                If Value < 0 Or Value > 360 Then Throw New ArgumentOutOfRangeException("Hue", "Value must be between 0 and 360")
                mHue = Value
                CalculateRGB()
            End If
        End Set
    End Property
    Public Property [Luminance]() As Double
        Get
            Luminance = mLuminance
        End Get
        Set(ByVal Value As Double)
            If mLuminance <> Value Then
                If (Value < 0) Or (Value > 1) Then Throw New ArgumentOutOfRangeException("Luminance", "Value must be between 0 and 1")
                mLuminance = Value
                CalculateRGB()
            End If
        End Set
    End Property 'Luminance
    Public Property Red() As Byte
        Get
            Red = mRed
        End Get
        Set(ByVal Value As Byte)
            If mRed <> Value Then
                mRed = Value
                CalculateHLS()
            End If
        End Set
    End Property 'Red
    Public Property [Saturation]() As Double
        Get
            Saturation = mSaturation
        End Get
        Set(ByVal Value As Double)
            If mSaturation <> Value Then
                If Value < 0 OrElse Value > 1 Then Throw New ArgumentOutOfRangeException("Saturation", "Value must be between 0 and 1")
                mSaturation = Value
                CalculateRGB()
            End If
        End Set
    End Property 'Saturation
    'Subs n functions
    Private Sub CalculateHLS() 'Caculates the HLS values from the RGB values
        'Get the maximum and minimum RGB components
        Dim minValue As Byte = Math.Min(mRed, Math.Min(mGreen, mBlue))
        Dim maxValue As Byte = Math.Max(mRed, Math.Max(mGreen, mBlue))
        'Calculate lightness 
        Dim difference As Double = maxValue * 1.0 - minValue * 1.0
        Dim total As Double = maxValue * 1.0 + minValue * 1.0
        ' Byte subtraction cannot go negative here because maxValue is at least every channel.
        ' When all channels are equal, difference is 0 and these become NaN, but the early return
        ' below stops them being used.
        Dim redNorm As Double = CByte(maxValue - mRed) / difference
        Dim greenNorm As Double = CByte(maxValue - mGreen) / difference
        Dim blueNorm As Double = CByte(maxValue - mBlue) / difference
        ' Luminance is the mid-range scaled to 0..1. For example, max 255 and min 0 give 255/510 =
        ' 0.5.
        mLuminance = total / 510
        'If r = g = b then Saturation = 0 and Hue is undefined
        If maxValue = minValue Then
            mSaturation = 0
            mHue = 0
            Return
        End If
        'Calculate Saturation
        If mLuminance <= 0.5 Then
            ' For pure red, difference 255 divided by total 255 gives saturation 1.
            mSaturation = difference / total
        Else
            mSaturation = difference / (510 - total)
        End If
        'Calculate Hue
        'Find the segment of the color cycle. 
        If mRed = maxValue Then mHue = 60 * (6 + blueNorm - greenNorm)
        If mGreen = maxValue Then mHue = 60 * (2 + redNorm - blueNorm)
        ' Pure red (255,0,0) takes the red line only, 60*(6+1-1) = 360. It is left at 360 because
        ' only values above 360 are wrapped.
        If mBlue = maxValue Then mHue = 60 * (4 + greenNorm - redNorm)
        'Normalize Hue
        If mHue > 360 Then mHue -= 360
    End Sub
    Private Sub CalculateRGB() 'Calcuates the RGB Values from the HLS values
        'Check for Saturation of 0, r,g,b = L * 255
        If mSaturation = 0 Then
            ' CByte rounds half to even, so luminance 0.5 gives 127.5, which becomes 128.
            mRed = CByte(mLuminance * 255)
            mGreen = mRed
            mBlue = mRed
            Return
        End If
        Dim lowValue As Double
        Dim highValue As Double
        If mLuminance <= 0.5 Then
            ' highValue is the top of the channel range and lowValue its mirror around luminance.
            ' For L=0.5 and S=1 this gives high 1 and low 0.
            highValue = mLuminance + mLuminance * mSaturation
        Else
            highValue = mLuminance + mSaturation - mLuminance * mSaturation
        End If
        lowValue = 2 * mLuminance - highValue
        ' Red and blue are sampled 120 degrees either side of the hue. For hue 0 the red sample
        ' lands at 120, in the flat top segment, giving 255, while green at 0 and blue at 240 both
        ' give 0.
        mRed = ComponentFromHue(lowValue, highValue, mHue + 120)
        mGreen = ComponentFromHue(lowValue, highValue, mHue)
        mBlue = ComponentFromHue(lowValue, highValue, mHue - 120)
    End Sub
    Private Function ComponentFromHue(ByVal low As Double, ByVal high As Double, ByVal hueValue As Double) As Byte
        ' A single wrap suffices because callers pass at most 120 outside the 0..360 range.
        If hueValue > 360 Then
            hueValue -= 360
        ElseIf hueValue < 0 Then
            hueValue += 360
        End If
        ' Piecewise profile: a ramp from low to high over 0..60, flat high up to 180, a ramp back
        ' down over 180..240, and low from there to 360.
        If hueValue < 60 Then
            low += (high - low) * hueValue / 60
        ElseIf hueValue < 180 Then
            low = high
        ElseIf hueValue < 240 Then
            low += (high - low) * (240 - hueValue) / 60
        End If
        Return CByte(low * 255)
    End Function
    ''' <summary>
    ''' DarkenBy is a multiplier: 0.8 turns luminance 0.5 into 0.4. Hue and saturation are kept.
    ''' </summary>
    Public Sub DarkenColor(ByVal DarkenBy As Double)
        mLuminance *= DarkenBy
        CalculateRGB()
    End Sub
    ''' <summary>
    ''' LightenBy is a fraction added: 0.2 turns 0.5 into 0.6, and any result above 1 is capped at
    ''' 1.
    ''' </summary>
    Public Sub LightenColor(ByVal LightenBy As Double)
        mLuminance *= (1 + LightenBy)
        If mLuminance > 1 Then mLuminance = 1
        CalculateRGB()
    End Sub
End Class
End Namespace
