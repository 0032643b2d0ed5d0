''' <summary>
''' Declares a class with no members and no handlers of its own.
''' </summary>
Public Class protection

End Class
