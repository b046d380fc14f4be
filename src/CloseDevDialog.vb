''' <summary>
''' Declares a dialog class that adds no members or behavior of its own.
''' </summary>
Public Class CloseDevDialog

End Class
