''' <summary>
''' Declares the Form4 class, with no code of its own.
''' </summary>
Public Class Form4

End Class
