''' <summary>
''' Declares the Form1 class but adds no code of its own here.
''' </summary>
Public Class Form1

End Class
