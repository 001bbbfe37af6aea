''' <summary>
''' Declares the class titulo; this body adds no members or behavior.
''' </summary>
Public Class titulo

End Class
