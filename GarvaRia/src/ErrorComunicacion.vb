''' <summary>
''' Declares a class with no members of its own here. DetectarPlaca keeps one instance of it as a
''' field.
''' </summary>
Public Class ErrorComunicacion

End Class
