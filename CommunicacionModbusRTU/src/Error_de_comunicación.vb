''' <summary>
''' Declares an empty public class that has no members or behavior.
''' </summary>
Public Class Error_de_comunicación

End Class
