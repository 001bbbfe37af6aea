' Builds a board's monitoring screen from its XML file. Instantaneous-value parameters become
' controls in one TableLayoutPanel, and each Grafica becomes a CurvaValor in a second panel.
' cargaComponentes loads the file named by pathConfActual and walks both node lists in document
' order. It hands each parametro to agregarParametro, which picks a control by its tipo and
' returns it through its ByRef argument. pathConfActual must be set before cargaComponentes is
' called.
Imports System.Windows.Forms
Imports System.Xml

Public Class procesoArchivosMonitor

    ''' <summary>
    ''' File name inside the placas folder, appended to "placas/" unchanged when cargaComponentes
    ''' loads the file.
    ''' </summary>
    Public pathConfActual As String


    Public Sub cargaComponentes(ByRef layout As TableLayoutPanel, ByRef layoutGraficas As TableLayoutPanel)
        ' Both panels are emptied first, so a second call replaces the controls instead of
        ' appending to them.
        layout.Controls.Clear()
        layoutGraficas.Controls.Clear()
        Dim xmlDoc As XmlDocument
        xmlDoc = New XmlDocument
        ' With no resolver, external DTDs and entities referenced by the file are not fetched
        ' during Load.
        xmlDoc.XmlResolver = Nothing
        xmlDoc.Load("placas/" & pathConfActual)
        Dim nodosParametros As XmlNodeList = xmlDoc.SelectNodes("/Data/Monitoreo/ValoresInstantaneos/parametros/parametro")

        Dim nodosGraficas As XmlNodeList = xmlDoc.SelectNodes("/Data/Monitoreo/Graficas/Grafica")
        For Each parametro As XmlNode In nodosParametros
            Dim tmpParam As New Object
            agregarParametro(parametro, tmpParam)
            layout.Controls.Add(tmpParam)
        Next

        For Each grafica As XmlNode In nodosGraficas
            Dim tmpGrafica As New CurvaValor
            ' A missing direccionMemoria or decimales node makes InnerText throw, and non-numeric
            ' text makes Integer.Parse throw; either aborts the remaining graphs.
            tmpGrafica.direccionMemoria = Integer.Parse(grafica.SelectSingleNode("direccionMemoria").InnerText)
            Dim valores As XmlNodeList = grafica.SelectNodes("Valores/Valor")
            For Each valor As XmlNode In valores
                Dim tmpValor As New CurvaValor.Values
                tmpValor.etiqueta = valor.SelectSingleNode("etiqueta").InnerText
                tmpValor.decimales = Integer.Parse(valor.SelectSingleNode("decimales").InnerText)
                tmpGrafica.valores.Add(tmpValor)
            Next
            ' render is called once, after every Valor of this Grafica is in valores.
            tmpGrafica.render()
            layoutGraficas.Controls.Add(tmpGrafica)
        Next

    End Sub

    ''' <summary>
    ''' Chooses the control by an exact, case-sensitive match on tipo; a tipo matching no branch
    ''' leaves genericParam as the caller passed it. Unlike procesosArchivos.agregarParametro, this
    ''' version reads no tooltip.
    ''' </summary>
    Sub agregarParametro(ByRef parametro As XmlNode, ByRef genericParam As Object)
        Dim tipo As String = parametro.SelectSingleNode("tipo").InnerText
        If tipo.Equals("numero") Then
            Dim componente As New formNumerico
            componente.bxNumero.Value = Double.Parse(parametro.SelectSingleNode("default").InnerText)
            componente.decimales = Integer.Parse(parametro.SelectSingleNode("valoresExtras/decimales").InnerText)
            componente.setMinMax(parametro.SelectSingleNode("valoresExtras/minimo").InnerText, parametro.SelectSingleNode("valoresExtras/maximo").InnerText)
            componente.direccionMemoria = Integer.Parse(parametro.SelectSingleNode("direccionMemoria").InnerText)
            ' Both flags are fixed to False here, whereas the configuration version reads them
            ' from valoresExtras/signado and valoresExtras/es32Bits.
            componente.iniciar(parametro.SelectSingleNode("etiqueta").InnerText, False, False)
            genericParam = componente
        End If

        If tipo.Equals("combo") Then
            Dim componente As New formSelect
            Dim listaItems As XmlNodeList = parametro.SelectNodes("items/item")
            For Each item As XmlNode In listaItems
                componente.agregarElemento(item.SelectSingleNode("etiqueta").InnerText)
                componente.agregarValores(Integer.Parse(item.SelectSingleNode("valor").InnerText))
            Next
            componente.direccionMemoria = Integer.Parse(parametro.SelectSingleNode("direccionMemoria").InnerText)
            componente.iniciar(parametro.SelectSingleNode("etiqueta").InnerText)
            ' default is a position in the item list, not a valor: with items whose valor is 5 and
            ' 10, a default of 1 selects the second item.
            componente.comboComponent.SelectedIndex = Integer.Parse(parametro.SelectSingleNode("default").InnerText)
            genericParam = componente
        End If

        If tipo.Equals("booleano") Then
            Dim componente As New formBooleano
            Dim listaItems As XmlNodeList = parametro.SelectNodes("items/item")
            For Each item As XmlNode In listaItems
                componente.agregarElemento(item.SelectSingleNode("etiqueta").InnerText)
                ' valor is passed as raw text, without the Integer.Parse used for combo items.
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
            ' i is the subgroup's position and advances once per subgrupo even when it has no
            ' parametro. With three subgrupos and the second empty, the third's children are
            ' registered under 2.
            Dim i As Integer = 0
            For Each subgrupo As XmlNode In nodosSubGrupos
                Dim listaParametros As XmlNodeList = subgrupo.SelectNodes("parametro")
                For Each parametroHijo As XmlNode In listaParametros
                    Dim componenteTmp1 As New Object
                    ' Recursion allows any supported tipo as a child, including another
                    ' comboCondicional.
                    agregarParametro(parametroHijo, componenteTmp1)
                    control.agregarParametro(i, componenteTmp1)
                Next
                i += 1
            Next
            ' The default is applied only after every subgroup's children are attached.
            control.setDefaultItem(Integer.Parse(parametro.SelectSingleNode("default").InnerText))

            genericParam = control
        End If
    End Sub
End Class
