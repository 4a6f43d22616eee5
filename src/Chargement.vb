''' <summary>
''' Holds no members of its own; the class body is empty.
''' </summary>
Public Class Chargement

End Class
