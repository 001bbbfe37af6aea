''' <summary>
''' Values of the board's mode register, 407.
''' </summary>
Public Enum enumModos
    PROGRAMACION = 23228
End Enum
