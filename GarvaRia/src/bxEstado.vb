''' <summary>
''' Sets the text of its lblEtiqueta label to the given title.
''' </summary>
Public Class bxEstado
    Public Sub setTitulo(ByVal tit As String)
        Me.lblEtiqueta.Text = tit
    End Sub
End Class
