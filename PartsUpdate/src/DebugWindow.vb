''' <summary>
''' Declares a window class that adds no members or behaviour of its own here.
''' </summary>
Public Class DebugWindow

End Class
