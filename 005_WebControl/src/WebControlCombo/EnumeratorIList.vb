' Three interfaces declaring the same two members, a Boolean MoveNext and Reset.
Namespace WebControlCombo
Public Interface ColumnIList
	Function MoveNext() As Boolean
	Sub Reset()
End Interface
Public Interface EnumeratorIListItem
	Function MoveNext() As Boolean
	Sub Reset()
End Interface
Public Interface ItemEnumeratorIListSub
	Function MoveNext() As Boolean
	Sub Reset()
End Interface
End Namespace
