' Holds one entry of a combo list: its text, key, index, image index, colours, font, focus,
' selection and check state, and a sub-item collection created for it. Each public setter writes
' its backing field only when the value differs. If the item is attached to a parent list, the
' setter then asks that list to redraw the item, or for Index to reposition it through
' SetItemIndex. Because the fields are Friend, code in the same assembly can write them directly,
' bypassing the change checks and redraw calls. Dispose detaches the item, releases its sub-items
' and raises Disposed once.
Imports System.ComponentModel

Namespace WebControlCombo

    Public NotInheritable Class ItemList : Implements IComponent

#Region "Properties"
        ''' <summary>
        ''' While Nothing, every setter except Key just stores its value without any redraw; Key
        ''' then ignores the assignment.
        ''' </summary>
        Friend ParentList As ItemsList
        Friend SubItems As ItemsListSub
        ''' <summary>
        ''' Stays at -1 after construction unless a constructor supplies an index.
        ''' </summary>
        Friend ItemIndex As Integer
        Friend ImageIndexValue As Integer
        Friend KeyValue As String
        Friend TextValue As String
        Friend TagValue As Object
        Friend SecondaryTag As Object
        Friend BackColorValue As Color
        Friend ForeColorValue As Color
        Friend FontValue As Font
        Friend FocusedValue As Boolean
        Friend SelectedValue As Boolean
        Friend CheckedValue As Boolean
#End Region

#Region "New"
        ''' <summary>
        ''' Every constructor calls SettingObject first, so the index and image index start at -1
        ''' and the sub-item collection exists before any argument is stored; e.g. New(3, "a")
        ''' leaves ItemIndex 3 and ImageIndexValue -1.
        ''' </summary>
        Public Sub New()
            SettingObject()
        End Sub
        Public Sub New(ByVal Text As String)
            SettingObject()
            Me.TextValue = Text
        End Sub
        Public Sub New(ByVal Index As Integer, ByVal Text As String)
            SettingObject()
            Me.ItemIndex = Index
            Me.TextValue = Text
        End Sub
        Public Sub New(ByVal Key As String, ByVal Text As String)
            SettingObject()
            Me.KeyValue = Key
            Me.TextValue = Text
        End Sub
        Public Sub New(ByVal Index As Integer, ByVal Key As String, ByVal Text As String)
            SettingObject()
            Me.ItemIndex = Index
            Me.KeyValue = Key
            Me.TextValue = Text
        End Sub
#End Region

#Region "Event"
        ''' <summary>
        ''' Shadows hides any inherited member named Disposed; this event satisfies
        ''' IComponent.Disposed and is raised only from Dispose.
        ''' </summary>
        Public Shadows Event Disposed As EventHandler Implements IComponent.Disposed
#End Region

#Region "Method"
        ''' <summary>
        ''' Resets index and image index to -1 and creates the sub-item collection bound to this
        ''' item; calling it after field assignments would overwrite them.
        ''' </summary>
        Private Sub SettingObject()
            Me.ItemIndex = -1
            Me.ImageIndexValue = -1
            Me.SubItems = ItemsListSub.CreateInstances(Me)
        End Sub
#End Region

#Region "Properties(Public)"
        Public Property BackColor() As Color
            Get
                Return Me.BackColorValue
            End Get
            Set(ByVal Value As Color)
                ' Comparing first means assigning the current colour causes no redraw.
                If (Me.BackColorValue.Equals(Value) = False) Then
                    Me.BackColorValue = Value
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        Me.ParentList.Redraw(Me)
                    End If
                End If
            End Set
        End Property
        Public Property [Checked]() As Boolean
            Get
                Return Me.CheckedValue
            End Get
            Set(ByVal Value As Boolean)
                If [Object].Equals(Me.CheckedValue, Value) = False Then
                    Me.CheckedValue = Value
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        Me.ParentList.Redraw(Me)
                    End If
                End If
            End Set
        End Property
        Public Property [Focused]() As Boolean
            Get
                Return Me.FocusedValue
            End Get
            Set(ByVal Value As Boolean)
                If [Object].Equals(Me.FocusedValue, Value) = False Then
                    Me.FocusedValue = Value
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        Me.ParentList.Redraw(Me)
                    End If
                End If
            End Set
        End Property
        Public Property ForeColor() As Color
            Get
                Return Me.ForeColorValue
            End Get
            Set(ByVal Value As Color)
                If (Me.ForeColorValue.Equals(Value) = False) Then
                    Me.ForeColorValue = Value
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        Me.ParentList.Redraw(Me)
                    End If
                End If
            End Set
        End Property
        Public Property [Font]() As Font
            Get
                Return Me.FontValue
            End Get
            Set(ByVal Value As Font)
                If [Object].Equals(Me.FontValue, Value) = False Then
                    Me.FontValue = Value
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        Me.ParentList.Redraw(Me)
                    End If
                End If
            End Set
        End Property
        Public Property ImageIndex() As Integer
            Get
                Return Me.ImageIndexValue
            End Get
            Set(ByVal Value As Integer)
                If [Object].Equals(Me.ImageIndexValue, Value) = False Then
                    Me.ImageIndexValue = Value
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        Me.ParentList.Redraw(Me)
                    End If
                End If
            End Set
        End Property
        ''' <summary>
        ''' Unlike the other setters, a change is reported through SetItemIndex instead of Redraw,
        ''' so the parent is told about the new position.
        ''' </summary>
        Public Property [Index]() As Integer
            Get
                Return Me.ItemIndex
            End Get
            Set(ByVal Value As Integer)
                If [Object].Equals(Me.ItemIndex, Value) = False Then
                    Me.ItemIndex = Value
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        Me.ParentList.SetItemIndex(Me)
                    End If
                End If
            End Set
        End Property
        Public Property [Key]() As String
            Get
                Return Me.KeyValue
            End Get
            Set(ByVal Value As String)
                ' The value is stored only when the item is attached and the parent's IndexOfKey
                ' finds no item with that key (-1). A detached item, or a duplicate key, leaves
                ' KeyValue unchanged. A Nothing current key always passes this first test.
                If [Object].Equals(Me.KeyValue, Nothing) OrElse [Object].Equals(Me.KeyValue, Value) = False Then
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        If [Object].Equals(Me.ParentList.IndexOfKey(Value), -1) = True Then
                            Me.KeyValue = Common.n2t(Value)
                        End If
                    End If
                End If
            End Set
        End Property
        Public Property [Selected]() As Boolean
            Get
                Return Me.SelectedValue
            End Get
            Set(ByVal Value As Boolean)
                If [Object].Equals(Me.SelectedValue, Value) = False Then
                    Me.SelectedValue = Value
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        Me.ParentList.Redraw(Me)
                    End If
                End If
            End Set
        End Property
        Public ReadOnly Property [ItemsListSub]() As ItemsListSub
            Get
                Return Me.SubItems
            End Get
        End Property
        ''' <summary>
        ''' Tag changes never trigger a redraw.
        ''' </summary>
        Public Property Tag() As Object
            Get
                Return Me.TagValue
            End Get
            Set(ByVal Value As Object)
                If [Object].Equals(Me.TagValue, Value) = False Then
                    Me.TagValue = Value
                End If
            End Set
        End Property
        Public Property [Text]() As String
            Get
                Return Me.TextValue
            End Get
            Set(ByVal Value As String)
                ' When TextValue is Nothing the test passes even if Value is also Nothing, so the
                ' value goes through Common.n2t and a redraw is requested.
                If [Object].Equals(Me.TextValue, Nothing) OrElse [Object].Equals(Me.TextValue, Value) = False Then
                    Me.TextValue = Common.n2t(Value)
                    If [Object].Equals(Me.ParentList, Nothing) = False Then
                        Me.ParentList.Redraw(Me)
                    End If
                End If
            End Set
        End Property
#End Region

        ''' <summary>
        ''' Returns Nothing for an item built without text.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Me.TextValue
        End Function

#Region "Dispose"
        Private _Disposed As Boolean
        ''' <summary>
        ''' The _Disposed flag makes repeat calls do nothing. CancelReference receives SubItems
        ''' before the field is cleared, because afterwards the reference would be lost. The
        ''' Disposed event is raised last, after all references are released.
        ''' </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            If Me._Disposed = False Then
                Me._Disposed = True
                Me.ParentList = Nothing
                Me.TagValue = Nothing
                Me.SecondaryTag = Nothing
                ItemsListSub.CancelReference(Me.SubItems)
                Me.SubItems = Nothing

                Me.FontValue = Nothing
                RaiseEvent Disposed(Me, EventArgs.Empty)
                GC.SuppressFinalize(Me)
            End If
        End Sub
        ''' <summary>
        ''' Auto-implemented; not read or written elsewhere in this class.
        ''' </summary>
        Public Property Site As ISite Implements IComponent.Site
#End Region

    End Class

End Namespace
