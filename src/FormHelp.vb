''' <summary>
''' Declares a help form that has no code of its own.
''' </summary>
Public Class FormHelp

End Class
