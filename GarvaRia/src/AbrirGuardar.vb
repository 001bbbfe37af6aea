Imports System.Globalization
Imports System.Xml

''' <summary>
''' Saves the values of a table of editors to an XML file and opens them again: .cexp for the main
''' window's configuration, .pexp for the Monitor's instantaneous values. Numbers are written in
''' the invariant culture, so a file opens on any machine.
''' </summary>
Public Class AbrirGuardar

    Public mainForm As MainForm
    Public extencionArchivo As String
    Public descripcionExtencion As String
    Public codigoPlaca As Integer
    Public descripcionPlaca As String
    Public table As TableLayoutPanel
    ''' <summary>
    ''' True: opening a file first selects its board in mainForm. False (the Monitor): the board
    ''' is left as it is.
    ''' </summary>
    Public procesaConfiguracion As Boolean = True

    Public Sub Guardar()
        Dim dialogo As New SaveFileDialog
        dialogo.Filter = descripcionExtencion & "|*." & extencionArchivo
        dialogo.DefaultExt = extencionArchivo
        If dialogo.ShowDialog() = DialogResult.OK Then GuardarArchivo(dialogo.FileName)
    End Sub

    Public Sub Abrir()
        Dim dialogo As New OpenFileDialog
        dialogo.Filter = descripcionExtencion & "|*." & extencionArchivo
        If dialogo.ShowDialog() = DialogResult.OK Then AbrirArchivo(dialogo.FileName)
    End Sub

    Public Sub GuardarArchivo(ByVal archivo As String)
        Dim xmlDoc As New XmlDocument
        Dim data As XmlElement = xmlDoc.AppendChild(xmlDoc.CreateElement("Data"))
        data.AppendChild(xmlDoc.CreateElement("codigoPlaca")).InnerText = codigoPlaca.ToString(CultureInfo.InvariantCulture)
        data.AppendChild(xmlDoc.CreateElement("nombre")).InnerText = descripcionPlaca
        guardaValores(table, data.AppendChild(xmlDoc.CreateElement("parametros")))
        xmlDoc.Save(archivo)
    End Sub

    Public Sub AbrirArchivo(ByVal archivo As String)
        Dim xmlDoc As New XmlDocument
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load(archivo)

        If procesaConfiguracion Then
            Dim codigo As Integer = Integer.Parse(xmlDoc.SelectSingleNode("/Data/codigoPlaca").InnerText, CultureInfo.InvariantCulture)
            If Not mainForm.proc.ListaDePlacas.Exists(Function(p) p.codigoPlaca = codigo) Then
                MsgBox("El archivo corresponde a una placa desconocida (código " & codigo & ").", MsgBoxStyle.Critical)
                Return
            End If
            ' Reloads the editors when the board changes, so table holds the new ones.
            mainForm.SeleccionaPorIdentificador(codigo)
        End If

        cargaValores(table, xmlDoc.SelectNodes("/Data/parametros/parametro"))
    End Sub

    Private Function esEditor(ByVal control As Object) As Boolean
        Dim tipo As Type = control.GetType()
        Return tipo Is GetType(formNumerico) OrElse tipo Is GetType(formSelect) OrElse tipo Is GetType(formBooleano) OrElse tipo Is GetType(formSelectCondicional)
    End Function

    ''' <summary>
    ''' Walks the editors as ConfigurarPlaca.obtieneDatos does: a conditional's value comes before
    ''' the sub-parameters it shows.
    ''' </summary>
    Private Sub guardaValores(ByVal layout As TableLayoutPanel, ByVal parametros As XmlElement)
        For Each control As Object In layout.Controls
            If esEditor(control) Then
                Dim parametro As XmlElement = parametros.AppendChild(parametros.OwnerDocument.CreateElement("parametro"))
                parametro.AppendChild(parametros.OwnerDocument.CreateElement("etiqueta")).InnerText = control.getEtiqueta()
                parametro.AppendChild(parametros.OwnerDocument.CreateElement("direccionMemoria")).InnerText = CStr(control.direccionMemoria)
                parametro.AppendChild(parametros.OwnerDocument.CreateElement("valor")).InnerText = String.Format(CultureInfo.InvariantCulture, "{0}", control.getValorConfigurado())
            End If
            If control.GetType() Is GetType(formSelectCondicional) Then guardaValores(DirectCast(control, formSelectCondicional).LayoutSubParametros, parametros)
        Next
    End Sub

    ''' <summary>
    ''' Same walk as guardaValores. A conditional's value is set before its sub-parameters are
    ''' visited, so the sub-parameters it then shows get their values too.
    ''' </summary>
    Private Sub cargaValores(ByVal layout As TableLayoutPanel, ByVal parametros As XmlNodeList)
        For Each control As Object In layout.Controls
            If esEditor(control) Then
                For Each parametro As XmlNode In parametros
                    If parametro("etiqueta").InnerText = control.getEtiqueta() AndAlso Integer.Parse(parametro("direccionMemoria").InnerText, CultureInfo.InvariantCulture) = control.direccionMemoria Then
                        If control.GetType() Is GetType(formBooleano) Then
                            control.setValorConfigurado(Boolean.Parse(parametro("valor").InnerText))
                        Else
                            control.setValorConfigurado(Double.Parse(parametro("valor").InnerText, CultureInfo.InvariantCulture))
                        End If
                    End If
                Next
            End If
            If control.GetType() Is GetType(formSelectCondicional) Then cargaValores(DirectCast(control, formSelectCondicional).LayoutSubParametros, parametros)
        Next
    End Sub

End Class
