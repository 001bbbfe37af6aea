''' <summary>
''' Empty class with no fields, methods or behaviour declared in this body.
''' </summary>
Public Class formTexto

End Class
