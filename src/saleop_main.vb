''' <summary>
''' Empty class with no members of its own.
''' </summary>
Public Class saleop_main

End Class
