''' <summary>
''' Declares an empty form class that adds no members or handlers.
''' </summary>
Public Class Form_QD
End Class
