' Holds one sub-entry's text, key, tag, colors and font, plus its slot index and links to the
' owning ItemsListSub and the parent ItemList; the list fills these links in when it places the
' entry. The constructors only seed _index, which Add reads as the requested position. The color,
' font and text setters act only on a real change, then call ItemList.UpdateSubItem with the
' parent's ItemIndex and this entry's index when the parent is attached to a list. The Key setter
' checks uniqueness against the owning list.
Namespace WebControlCombo
    Public NotInheritable Class SubItemList
        Implements IDisposable
        Friend _ownerList As ItemsListSub
        Friend _parentItem As ItemList
        Friend _key As String
        Friend _text As String
        Friend _index As Integer
        Friend _tag As Object
        Friend _backColor As Color
        Friend _foreColor As Color
        Friend _font As Drawing.Font
        Private DisposedValue As Boolean
        Friend Sub New()
            Me._index = 0
        End Sub
        Friend Sub New(ByVal Text As String)
            Me._index = 4
            Me._text = Text
        End Sub
        Friend Sub New(ByVal Index As Integer, ByVal Text As String)
            Me._index = Index
            Me._text = Text
        End Sub
        Friend Sub New(ByVal Key As String, ByVal Text As String)
            ' -1 asks Add to append, unless the key already exists in the list.
            Me._index = -1
            Me._key = Key
            Me._text = Text
        End Sub

        Friend Sub New(ByVal Index As Integer, ByVal Key As String, ByVal Text As String)
            Me._index = Index
            Me._key = Key
            Me._text = Text
        End Sub
        Public Property BackColor() As Color
            Set(ByVal Value As Color)
                ' Colors are compared by value, so setting the same color again sends no update;
                ' an unattached entry just stores the new color.
                If Me._backColor.Equals(Value) = False Then
                    Me._backColor = Value
                    If IsNothing(_parentItem) = False Then
                        If IsNothing(_parentItem.ParentList) = False Then _
                            ItemList.UpdateSubItem(_parentItem.ParentList, _parentItem.ItemIndex, Me._index)
                    End If
                End If
            End Set
            Get
                Return Me._backColor
            End Get
        End Property
        Public Property ForeColor() As Color
            Set(ByVal Value As Color)
                If Me._foreColor.Equals(Value) = False Then
                    Me._foreColor = Value
                    If IsNothing(_parentItem) = False Then
                        If IsNothing(_parentItem.ParentList) = False Then _
                            ItemList.UpdateSubItem(_parentItem.ParentList, _parentItem.ItemIndex, _index)
                    End If
                End If
            End Set
            Get
                Return Me._foreColor
            End Get
        End Property
        Public Property Font() As Drawing.Font
            Set(ByVal Value As Drawing.Font)
                ' Object.Equals also handles a Nothing font on either side.
                If Object.Equals(Me._font, Value) = False Then
                    Me._font = Value
                    If IsNothing(_parentItem) = False Then
                        If IsNothing(_parentItem.ParentList) = False Then _
                               ItemList.UpdateSubItem(_parentItem.ParentList, _parentItem.ItemIndex, _index)
                    End If
                End If
            End Set
            Get
                Return Me._font
            End Get
        End Property
        Public ReadOnly Property Index() As Integer
            Get
                Return Me._index
            End Get

        End Property
        Public Property Key() As String
            Set(ByVal Value As String)
                ' This guard is case-sensitive, but GetIndex ignores case, so a change of letter
                ' case only (abc to ABC) finds this entry's own slot and is accepted. A key used
                ' by another entry is silently ignored, empty or Nothing is always accepted, and
                ' no update notification is sent.
                If IsNothing(_key) OrElse String.Equals(_key, Value) = False Then
                    ' An entry not yet placed in a list takes any key.
                    If IsNothing(_ownerList) Then Me._key = Value

                    If IsNothing(_ownerList) = False Then
                        Dim Indx As Integer = _ownerList.GetIndex(Value)
                        If Indx = -1 OrElse Indx = Me._index OrElse String.IsNullOrEmpty(Value) Then Me._key = Value
                    End If
                End If

            End Set
            Get
                Return Me._key
            End Get
        End Property
        Public Property Tag() As Object
            Set(ByVal Value As Object)
                If Object.Equals(_tag, Value) = False Then
                    _tag = Value
                End If
            End Set
            Get
                Return _tag
            End Get
        End Property
        Public Property Text() As String
            Set(ByVal Value As String)
                ' When the current text is Nothing, the new value is always stored and reported,
                ' even if it is Nothing too.
                If IsNothing(Me._text) OrElse String.Equals(Me._text, Value) = False Then
                    Me._text = Value
                    If IsNothing(_parentItem) = False Then
                        If IsNothing(_parentItem.ParentList) = False Then _
                           ItemList.UpdateSubItem(_parentItem.ParentList, _parentItem.ItemIndex, Me._index)
                    End If
                End If
            End Set
            Get
                Return Me._text
            End Get

        End Property
        Public Overrides Function ToString() As String
            Return Me._text
        End Function

        ''' <summary>
        ''' Detaches the entry from its owner and parent, which stops setter notifications, but
        ''' keeps _index, key and text; ItemsListSub.Remove reads Index after calling this.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If DisposedValue = False Then
                DisposedValue = True
                _parentItem = Nothing
                _ownerList = Nothing
                _tag = Nothing
                GC.SuppressFinalize(Me)
            End If
        End Sub

    End Class
End Namespace
