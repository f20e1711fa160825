' Declares the form's event-handled timer and two callback delegate signatures.
Partial Public NotInheritable Class DownloadForm
    Inherits System.Windows.Forms.Form

    Private WithEvents Timer1 As Timer

    Private Delegate Sub SetKbCountCallback(ByVal KbCount As Integer)
    Private Delegate Sub UpdateUiCallback()

End Class
