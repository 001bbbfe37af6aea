' Catalogues the board files in the placas folder and builds the configuration controls for a
' chosen board. The constructor reads every file there, sorted by name, into ListaDePlacas.
' cargaListaParametros later reopens the file of the entry at a given index, so that index must
' come from this same list. Each top-level parametro becomes a control through agregarParametro,
' which dispatches on tipo, recurses for comboCondicional subgroups and returns the result through
' its ByRef argument.
Imports System.Windows.Forms
Imports System.IO
Imports System.Xml

Public Class procesosArchivos

    ''' <summary>
    ''' Summary of one board file. tieneMonitoreo records only whether a Monitoreo node exists, even
    ''' an empty one.
    ''' </summary>
    Structure placa
        Dim nombreArchivo As String
        Dim codigoPlaca As Integer
        Dim etiquetaTitulo As String
        Dim descripcion As String
        Dim tieneMonitoreo As Boolean
    End Structure
    Public ListaDePlacas As New List(Of placa)
    Public Sub New()
        ' The path is relative to the current directory, and GetFiles takes no pattern, so every
        ' file found, whatever its extension, must be a board XML file or the constructor throws.
        Dim dirInfo As DirectoryInfo = New DirectoryInfo("placas/")
        Dim Filesitems() As FileInfo = dirInfo.GetFiles
        ' By name, as Windows lists them; Mono gives the directory's own order.
        Array.Sort(Filesitems, Function(a, b) String.CompareOrdinal(a.Name, b.Name))
        ' placaActual and XMLDoc are reused for each file. Because placa is a structure, Add
        ' stores a copy, and all fields are reassigned on each pass, so nothing carries over
        ' between boards.
        Dim placaActual As New placa
        Dim XMLDoc As New XmlDocument
        XMLDoc.XmlResolver = Nothing
        ' Ordinal order compares character codes, so placa10.xml precedes placa2.xml and uppercase
        ' names precede lowercase ones; each board's list index follows this order.
        For Each fileItem As FileInfo In Filesitems
            XMLDoc.Load("placas/" & fileItem.Name)
            placaActual.nombreArchivo = fileItem.Name
            ' A file lacking codigoPlaca, nombre or descripcion, or with a non-numeric
            ' codigoPlaca, throws and stops the scan.
            placaActual.codigoPlaca = Integer.Parse(XMLDoc.SelectSingleNode("/Data/codigoPlaca").InnerText)
            placaActual.etiquetaTitulo = XMLDoc.SelectSingleNode("/Data/nombre").InnerText
            placaActual.descripcion = XMLDoc.SelectSingleNode("/Data/descripcion").InnerText
            Dim nodoMonitoreo As XmlNode = XMLDoc.SelectSingleNode("/Data/Monitoreo")
            If nodoMonitoreo Is Nothing Then
                placaActual.tieneMonitoreo = False
            Else
                placaActual.tieneMonitoreo = True
            End If

            ListaDePlacas.Add(placaActual)
        Next
    End Sub


    ''' <summary>
    ''' Replaces the controls in layout with those of the board at indexPlaca; an index outside
    ''' ListaDePlacas throws before anything is added. Only /Data/parametros is read here, while
    ''' procesoArchivosMonitor reads the Monitoreo section.
    ''' </summary>
    Public Sub cargaListaParametros(ByRef layout As TableLayoutPanel, ByVal indexPlaca As Integer)
        layout.Controls.Clear()
        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument
        xmlDoc.XmlResolver = Nothing
        ' The file is reread from disk on each call rather than reusing the constructor's parse.
        xmlDoc.Load("placas/" & ListaDePlacas.Item(indexPlaca).nombreArchivo)
        Dim nodosParametros As XmlNodeList = xmlDoc.SelectNodes("/Data/parametros/parametro")
        For Each parametro As XmlNode In nodosParametros
            Dim tmpParam As New Object
            agregarParametro(parametro, tmpParam)
            layout.Controls.Add(tmpParam)
        Next

    End Sub

    ''' <summary>
    ''' Uses the same dispatch as procesoArchivosMonitor.agregarParametro, but numeric and combo
    ''' parameters here also require a tooltip node. Nested comboCondicional children go through
    ''' this version too, so they carry the same requirement.
    ''' </summary>
    Public Sub agregarParametro(ByRef parametro As XmlNode, ByRef genericParam As Object)
        Dim tipo As String = parametro.SelectSingleNode("tipo").InnerText
        If tipo.Equals("numero") Then
            Dim componente As New formNumerico
            componente.bxNumero.Value = Double.Parse(parametro.SelectSingleNode("default").InnerText)
            componente.decimales = Integer.Parse(parametro.SelectSingleNode("valoresExtras/decimales").InnerText)
            componente.setMinMax(parametro.SelectSingleNode("valoresExtras/minimo").InnerText, parametro.SelectSingleNode("valoresExtras/maximo").InnerText)
            componente.direccionMemoria = Integer.Parse(parametro.SelectSingleNode("direccionMemoria").InnerText)
            componente.tooltip = parametro.SelectSingleNode("tooltip").InnerText
            ' Boolean.Parse accepts True or False in any letter case, with surrounding spaces;
            ' text such as 1 or yes throws.
            Dim signado As Boolean = Boolean.Parse(parametro.SelectSingleNode("valoresExtras/signado").InnerText)
            Dim is32bits As Boolean = Boolean.Parse(parametro.SelectSingleNode("valoresExtras/es32Bits").InnerText)
            componente.iniciar(parametro.SelectSingleNode("etiqueta").InnerText, signado, is32bits)
            genericParam = componente
        End If

        If tipo.Equals("combo") Then
            Dim componente As New formSelect
            Dim listaItems As XmlNodeList = parametro.SelectNodes("items/item")
            For Each item As XmlNode In listaItems
                componente.agregarElemento(item.SelectSingleNode("etiqueta").InnerText)
                componente.agregarValores(Integer.Parse(item.SelectSingleNode("valor").InnerText))
            Next
            componente.tooltip = parametro.SelectSingleNode("tooltip").InnerText
            componente.direccionMemoria = Integer.Parse(parametro.SelectSingleNode("direccionMemoria").InnerText)
            componente.iniciar(parametro.SelectSingleNode("etiqueta").InnerText)
            ' default selects by position in the item list, not by valor.
            componente.comboComponent.SelectedIndex = Integer.Parse(parametro.SelectSingleNode("default").InnerText)
            genericParam = componente
        End If

        If tipo.Equals("booleano") Then
            Dim componente As New formBooleano
            Dim listaItems As XmlNodeList = parametro.SelectNodes("items/item")
            For Each item As XmlNode In listaItems
                componente.agregarElemento(item.SelectSingleNode("etiqueta").InnerText)
                componente.agregarValores(item.SelectSingleNode("valor").InnerText)
            Next
            componente.direccionMemoria = Integer.Parse(parametro.SelectSingleNode("direccionMemoria").InnerText)
            componente.bit = Integer.Parse(parametro.SelectSingleNode("bit").InnerText)
            componente.iniciar(parametro.SelectSingleNode("etiqueta").InnerText)
            componente.setValorConfigurado(componente.parseONOFF(parametro.SelectSingleNode("default").InnerText))
            genericParam = componente
        End If

        If tipo.Equals("titulo") Then
            Dim componente As New bxEstado
            componente.lblEtiqueta.Text = parametro.SelectSingleNode("etiqueta").InnerText
            genericParam = componente
        End If

        If tipo.Equals("comboCondicional") Then
            Dim control As New formSelectCondicional
            Dim listaItems As XmlNodeList = parametro.SelectNodes("items/item")

            For Each item As XmlNode In listaItems
                control.agregarElemento(item.SelectSingleNode("etiqueta").InnerText)
                control.agregarValores(Integer.Parse(item.SelectSingleNode("valor").InnerText))
            Next
            control.direccionMemoria = Integer.Parse(parametro.SelectSingleNode("direccionMemoria").InnerText)
            control.iniciar(parametro.SelectSingleNode("etiqueta").InnerText)

            Dim nodosSubGrupos As XmlNodeList = parametro.SelectNodes("subgrupos/subgrupo")
            ' Subgroup numbering starts at 0 and advances per subgrupo, empty ones included, so
            ' indices follow the subgrupo order in the file.
            Dim i As Integer = 0
            For Each subgrupo As XmlNode In nodosSubGrupos
                Dim listaParametros As XmlNodeList = subgrupo.SelectNodes("parametro")
                For Each parametroHijo As XmlNode In listaParametros
                    Dim componenteTmp1 As New Object
                    agregarParametro(parametroHijo, componenteTmp1)
                    control.agregarParametro(i, componenteTmp1)
                Next
                i += 1
            Next
            ' Applied only after all subgroups are filled.
            control.setDefaultItem(Integer.Parse(parametro.SelectSingleNode("default").InnerText))

            genericParam = control
        End If
    End Sub



End Class
