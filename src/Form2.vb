''' <summary>
''' Declares an empty form class that adds no members of its own.
''' </summary>
Public Class Form2

End Class
