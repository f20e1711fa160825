' Describes one column of the combo's column list: its key, caption, position, width, alignments,
' image index, sort and visibility settings, plus a tag. The owning ColumnsList reads and writes
' its Friend fields directly. It assigns _owner and renumbers _index as columns are added, moved
' or removed. The setters for text, width, alignments, image index and sort state report changes
' through the owner's NotifyItemChanged, so the change surfaces as that list's ItemChanged event.
' Before the column is added, or after Dispose clears _owner, changes are only stored.
Namespace WebControlCombo
Public NotInheritable Class ColumnList
    Implements IDisposable


    Private _disposed As Boolean

#Region " Variables "
    ''' <summary>
    ''' ColumnsList.Add also writes _key, _index and _owner; it uses the key to detect an existing
    ''' entry and stores the column's final slot in _index.
    ''' </summary>
    Friend _key As String
    Friend _index As Int32
    Friend _width As Int32

    Friend _dataType As ColumnDataTypes
    Friend _textHAlign As AlignmentsText
    Friend _textVAlign As AlignmentsText
    Friend _imageIndex As Int32
    Friend _sorted As Boolean
    Friend _visible As Boolean
    Friend _text As String
    Friend _tag As Object
    ''' <summary>
    ''' Set by ColumnsList.Add when the column is placed and cleared by Dispose; while it is Nothing
    ''' no setter notifies anyone.
    ''' </summary>
    Friend _owner As ColumnsList
    Friend _userData As Object
#End Region

#Region " Constructors "
    Public Sub New()
        SetDefaults()
    End Sub

    Public Sub New(ByVal Text As String)
        SetDefaults()
        _text = Text
    End Sub

    Public Sub New(ByVal Index As Int32, ByVal Text As String)
        SetDefaults()
        _index = Index
        _text = Text
    End Sub

    Public Sub New(ByVal Key As String, ByVal Text As String)
        SetDefaults()
        _key = Key
        _text = Text
    End Sub

    Public Sub New(ByVal Index As Int32, ByVal Key As String, ByVal Text As String)
        SetDefaults()
        _index = Index
        _key = Key
        _text = Text
    End Sub
#End Region

    Public Enum ColumnDataTypes
        Text
        Numeric
        DateTime
        Currency
    End Enum

#Region " Properties "
    Public Property DataType() As ColumnDataTypes
        Get
            Return _dataType
        End Get
        Set(ByVal vDataType As ColumnDataTypes)
            ' Only stored; unlike the layout setters, a data type change raises no owner
            ' notification.
            If Not _dataType.Equals(vDataType) Then
                _dataType = vDataType
            End If
        End Set
    End Property

    Public Property Index() As Int32
        Get
            Return _index
        End Get
        Set(ByVal vItemIndex As Int32)
            If Not _index.Equals(vItemIndex) Then
                _index = vItemIndex
                ' Re-adding itself through the owner lets Add clamp the new index to the existing
                ' range, find this column's current slot by key and shift the columns in between.
                ' Example: with columns keyed A, B, C at 0 to 2, setting B's Index to 5 clamps it
                ' to 2, giving A, C, B and ItemMoved(1, 2).
                If Not _owner Is Nothing Then
                    _owner.Add(Me)
                End If
            End If
        End Set
    End Property

    Public Property Key() As String
        Get
            Return _key
        End Get
        Set(ByVal vKey As String)
            Dim exists As Boolean

            ' Returns early only when the key is unchanged by the case-sensitive Equals; with a
            ' Nothing current key it always continues.
            If (Not _key Is Nothing) AndAlso _key.Equals(vKey) Then
                Return
            End If

            ' The new key is kept only if no column in the owner already matches it without regard
            ' to case, and a rejected key is dropped silently. Because this column takes part in
            ' that search, changing "Name" to "NAME" is also ignored.
            If Not _owner Is Nothing Then
                If Not _owner(vKey) Is Nothing Then
                    exists = True
                End If
            End If
            If Not exists Then
                _key = vKey
            End If
        End Set
    End Property

    Public Property ImageIndex() As Int32
        Get
            Return _imageIndex
        End Get
        Set(ByVal vImageIndex As Int32)
            If Not _imageIndex.Equals(vImageIndex) Then
                _imageIndex = vImageIndex
                If Not _owner Is Nothing Then
                    _owner.NotifyItemChanged(Me)
                End If
            End If
        End Set
    End Property

    Public Property Sorted() As Boolean
        Get
            Return _sorted
        End Get
        Set(ByVal vSorted As Boolean)
            If Not _sorted.Equals(vSorted) Then
                _sorted = vSorted
                If Not _owner Is Nothing Then
                    _owner.NotifyItemChanged(Me)
                End If
            End If
        End Set
    End Property

    Public Property Tag() As Object
        Get
            Return _tag
        End Get
        Set(ByVal vTag As Object)
            ' With no current tag every assignment is stored; a tag change sends no owner
            ' notification.
            If (Not _tag Is Nothing) AndAlso _tag.Equals(vTag) Then
                Return
            End If
            _tag = vTag
        End Set
    End Property

    Public Property Text() As String
        Get
            Return _text
        End Get
        Set(ByVal vText As String)
            ' When the current text is Nothing, the value is stored and the owner notified even if
            ' the new text is also Nothing.
            If (Not _text Is Nothing) AndAlso _text.Equals(vText) Then
                Return
            End If
            _text = vText
            If Not _owner Is Nothing Then
                _owner.NotifyItemChanged(Me)
            End If
        End Set
    End Property

    Public Property TextHAlign() As AlignmentsText
        Get
            Return _textHAlign
        End Get
        Set(ByVal vTextHAlign As AlignmentsText)
            If Not _textHAlign.Equals(vTextHAlign) Then
                _textHAlign = vTextHAlign
                If Not _owner Is Nothing Then
                    _owner.NotifyItemChanged(Me)
                End If
            End If
        End Set
    End Property

    Public Property TextVAlign() As AlignmentsText
        Get
            Return _textVAlign
        End Get
        Set(ByVal vTextVAlign As AlignmentsText)
            If Not _textVAlign.Equals(vTextVAlign) Then
                _textVAlign = vTextVAlign
                If Not _owner Is Nothing Then
                    _owner.NotifyItemChanged(Me)
                End If
            End If
        End Set
    End Property

    Public Property Width() As Int32
        Get
            Return _width
        End Get
        Set(ByVal vWidth As Int32)
            If Not _width.Equals(vWidth) Then
                _width = vWidth
                If Not _owner Is Nothing Then
                    _owner.NotifyItemChanged(Me)
                End If
            End If
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal vVisible As Boolean)
            If Not _visible.Equals(vVisible) Then
                _visible = vVisible
            End If
        End Set
    End Property
#End Region

#Region " Methods "
    ''' <summary>
    ''' Forces the owner's ItemChanged for this column without changing any value; a column with no
    ''' owner does nothing.
    ''' </summary>
    Public Sub Refresh()
        If Not _owner Is Nothing Then _owner.NotifyItemChanged(Me)
    End Sub

    ''' <summary>
    ''' _index -1 means no requested position, so ColumnsList.Add puts the column last.
    ''' </summary>
    Private Sub SetDefaults()
        _index = -1
        _width = 64
        _imageIndex = -1
        _visible = True
    End Sub

    ''' <summary>
    ''' ColumnsList calls this when clearing or removing, so a dropped column stops notifying its
    ''' former list; _index and the display settings are left as they were, and repeat calls do
    ''' nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not _disposed Then
            _disposed = True
            _tag = Nothing
            _owner = Nothing
            System.GC.SuppressFinalize(Me)
        End If
    End Sub
#End Region

End Class

End Namespace
