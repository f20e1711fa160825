''' <summary>
''' The WebTextBox members that WebListView and the import settings forms (TBUtility's
''' frm_TallyConfiguration and frm_NabConfig) set, beside those of WebTextBox.vb. Where a member
''' is another name of one that WebTextBox.vb holds, it reads and writes that one; the others only
''' keep the value the designer gives them.
''' </summary>
Partial Class WebTextBox

    ''' <summary>
    ''' Only this flag starts True. The other fields start at their type defaults (False, 0 or
    ''' Nothing), except Key_Str.
    ''' </summary>
    Dim LostFocusHighlight_Bln As Boolean = True
    Dim DataType_Sht As Short
    Dim ResizeImage_Img As Image
    Dim RoundOff_Str As String
    Dim AddAllAutoCompleteValues_Bln As Boolean
    Dim AutoCompleteDataSource_Obj As Object
    Dim AutoFill_Bln As Boolean
    Dim CheckList_Obj As Object
    Dim CurrencyLocale_Str As String
    Dim DateFormat_Str As String
    Dim EnableNumericTextboxStyle_Bln As Boolean
    Dim FloatValue_Sng As Single
    Dim ForceUpper_Bln As Boolean
    Dim FromDateField_Bln As Boolean
    Dim FromDateMandatory_Bln As Boolean
    ''' <summary>
    ''' Starts as an empty string, so Key reads non-Nothing until a caller sets Nothing.
    ''' </summary>
    Dim Key_Str As String = ""
    Dim LimitValue_Int As Integer
    Dim NumberFormat_Str As String
    Dim NumericString_Str As String
    Dim UnderlineStyle_Bln As Boolean
    Dim UseTabKey_Bln As Boolean

    ''' <summary>
    ''' Returns the text as entered.
    ''' </summary>
    Public Function GetText() As String
        ' Returns Text as the control holds it; none of the format settings below are applied to
        ' it.
        Return Me.Text
    End Function

    ''' <summary>
    ''' Empties the box.
    ''' </summary>
    Public Sub TextReset()
        ' Goes through Text, so TextChanged fires when the box was not already empty.
        Me.Text = String.Empty
    End Sub

    ''' <summary>
    ''' Get and Set go straight to InputType, so any check or side effect in that property's setter
    ''' also runs here.
    ''' </summary>
    Public Property Type() As INPUTTYPES_SETTINGS
        Get
            Return Me.InputType
        End Get
        Set(ByVal value As INPUTTYPES_SETTINGS)
            Me.InputType = value
        End Set
    End Property

    ''' <summary>
    ''' Same pass-through, here to Precision.
    ''' </summary>
    Public Property PrecisionSize() As PRECISION_SETTINGS
        Get
            Return Me.Precision
        End Get
        Set(ByVal value As PRECISION_SETTINGS)
            Me.Precision = value
        End Set
    End Property

    ''' <summary>
    ''' Pass-through to EnterFocusColor; FocusedForeColor below does the same with EnterForeColor.
    ''' </summary>
    Public Property FocusedColor() As Color
        Get
            Return Me.EnterFocusColor
        End Get
        Set(ByVal value As Color)
            Me.EnterFocusColor = value
        End Set
    End Property

    Public Property FocusedForeColor() As Color
        Get
            Return Me.EnterForeColor
        End Get
        Set(ByVal value As Color)
            Me.EnterForeColor = value
        End Set
    End Property

    ''' <summary>
    ''' Pass-through to MandatoryColor.
    ''' </summary>
    Public Property BlankColor() As Color
        Get
            Return Me.MandatoryColor
        End Get
        Set(ByVal value As Color)
            Me.MandatoryColor = value
        End Set
    End Property

    ''' <summary>
    ''' From here on, each property only returns and stores its own field. Setting one changes no
    ''' other member and causes no repaint.
    ''' </summary>
    Public Property LostFocusHighlight() As Boolean
        Get
            Return LostFocusHighlight_Bln
        End Get
        Set(ByVal value As Boolean)
            LostFocusHighlight_Bln = value
        End Set
    End Property

    Public Property DataType() As Short
        Get
            Return DataType_Sht
        End Get
        Set(ByVal value As Short)
            DataType_Sht = value
        End Set
    End Property

    ''' <summary>
    ''' Holds a reference to the Image passed in; the setter makes no copy.
    ''' </summary>
    Public Property ResizeImage() As Image
        Get
            Return ResizeImage_Img
        End Get
        Set(ByVal value As Image)
            ResizeImage_Img = value
        End Set
    End Property

    ''' <summary>
    ''' Kept as text and not parsed here, so any string or Nothing is accepted.
    ''' </summary>
    Public Property RoundOff() As String
        Get
            Return RoundOff_Str
        End Get
        Set(ByVal value As String)
            RoundOff_Str = value
        End Set
    End Property

    Public Property AddAllAutoCompleteValues() As Boolean
        Get
            Return AddAllAutoCompleteValues_Bln
        End Get
        Set(ByVal value As Boolean)
            AddAllAutoCompleteValues_Bln = value
        End Set
    End Property

    ''' <summary>
    ''' Typed Object, so any value is accepted, and nothing is checked when it is set; CheckList
    ''' below works the same way.
    ''' </summary>
    Public Property AutoCompleteDataSource() As Object
        Get
            Return AutoCompleteDataSource_Obj
        End Get
        Set(ByVal value As Object)
            AutoCompleteDataSource_Obj = value
        End Set
    End Property

    Public Property AutoFill() As Boolean
        Get
            Return AutoFill_Bln
        End Get
        Set(ByVal value As Boolean)
            AutoFill_Bln = value
        End Set
    End Property

    Public Property CheckList() As Object
        Get
            Return CheckList_Obj
        End Get
        Set(ByVal value As Object)
            CheckList_Obj = value
        End Set
    End Property

    Public Property CurrencyLocale() As String
        Get
            Return CurrencyLocale_Str
        End Get
        Set(ByVal value As String)
            CurrencyLocale_Str = value
        End Set
    End Property

    Public Property DateFormat() As String
        Get
            Return DateFormat_Str
        End Get
        Set(ByVal value As String)
            DateFormat_Str = value
        End Set
    End Property

    Public Property EnableNumericTextboxStyle() As Boolean
        Get
            Return EnableNumericTextboxStyle_Bln
        End Get
        Set(ByVal value As Boolean)
            EnableNumericTextboxStyle_Bln = value
        End Set
    End Property

    ''' <summary>
    ''' Independent of Text: setting FloatValue leaves the shown text unchanged.
    ''' </summary>
    Public Property FloatValue() As Single
        Get
            Return FloatValue_Sng
        End Get
        Set(ByVal value As Single)
            FloatValue_Sng = value
        End Set
    End Property

    ''' <summary>
    ''' Only recorded; the setter does not upper-case the current Text.
    ''' </summary>
    Public Property ForceUpper() As Boolean
        Get
            Return ForceUpper_Bln
        End Get
        Set(ByVal value As Boolean)
            ForceUpper_Bln = value
        End Set
    End Property

    Public Property FromDateField() As Boolean
        Get
            Return FromDateField_Bln
        End Get
        Set(ByVal value As Boolean)
            FromDateField_Bln = value
        End Set
    End Property

    Public Property FromDateMandatory() As Boolean
        Get
            Return FromDateMandatory_Bln
        End Get
        Set(ByVal value As Boolean)
            FromDateMandatory_Bln = value
        End Set
    End Property

    Public Property Key() As String
        Get
            Return Key_Str
        End Get
        Set(ByVal value As String)
            Key_Str = value
        End Set
    End Property

    ''' <summary>
    ''' No range is applied, so negative values and zero are stored as given.
    ''' </summary>
    Public Property LimitValue() As Integer
        Get
            Return LimitValue_Int
        End Get
        Set(ByVal value As Integer)
            LimitValue_Int = value
        End Set
    End Property

    ''' <summary>
    ''' NumberFormat, NumericString, DateFormat and CurrencyLocale are plain strings, stored without
    ''' any format check.
    ''' </summary>
    Public Property NumberFormat() As String
        Get
            Return NumberFormat_Str
        End Get
        Set(ByVal value As String)
            NumberFormat_Str = value
        End Set
    End Property

    Public Property NumericString() As String
        Get
            Return NumericString_Str
        End Get
        Set(ByVal value As String)
            NumericString_Str = value
        End Set
    End Property

    Public Property UnderlineStyle() As Boolean
        Get
            Return UnderlineStyle_Bln
        End Get
        Set(ByVal value As Boolean)
            UnderlineStyle_Bln = value
        End Set
    End Property

    ''' <summary>
    ''' The setter installs no key handling; it only records the flag.
    ''' </summary>
    Public Property UseTabKey() As Boolean
        Get
            Return UseTabKey_Bln
        End Get
        Set(ByVal value As Boolean)
            UseTabKey_Bln = value
        End Set
    End Property

End Class
