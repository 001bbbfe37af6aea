''' <summary>
''' Plain value structures pairing a memory address with data: an integer block with length and
''' flag, one bit's boolean value, or one integer.
''' </summary>
Public Structure PaqueteDatos
    Public direccionMemoria As Integer
    Public longitud As Integer
    Public valores As List(Of Integer)
    Public estado As Boolean
End Structure

Structure DatosBooleanos
    Public direccion As Integer
    Public bit As Integer
    Public valor As Boolean
End Structure

Structure DatosEnteros
    Public direccion As Integer
    Public valor As Integer

End Structure
