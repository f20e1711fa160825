''' <summary>
''' Empty class with no members, fields or methods of its own.
''' </summary>
Public Class ClientBackup

End Class
