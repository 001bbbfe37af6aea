Public Class layoutParametros
    Public paquetesDatos As New List(Of PaqueteDatos)
    Private tempEnteros As New List(Of Integer)
    Private Sub layoutParametros_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        ' Reserves a right-hand margin as wide as a vertical scroll bar, so controls in the table
        ' keep that space clear when the scroll bar appears.
        layoutValoresInstantaneos.Padding = New System.Windows.Forms.Padding(0, 0, System.Windows.Forms.SystemInformation.VerticalScrollBarWidth, 0)
    End Sub
    Private Delegate Sub setAguardeAsyncCallback(ByVal aguarda As Boolean)
    ''' <summary>
    ''' When called from a worker thread, this re-enters itself on the UI thread through Invoke and
    ''' waits for it there, so setAguarde only ever touches Controls on the thread that owns the
    ''' form.
    ''' </summary>
    Public Sub setAguardeAsync(ByVal aguarda As Boolean)
        If Me.InvokeRequired Then
            Dim d As New setAguardeAsyncCallback(AddressOf setAguardeAsync)
            Me.Invoke(d, New Object() {aguarda})
        Else
            Me.setAguarde(aguarda)
        End If
    End Sub
    ''' <summary>
    ''' The overlay is found again only by its Name, which is why RemoveByKey in the False branch
    ''' can remove it without any stored reference. Its size is the form's size at the moment it is
    ''' added.
    ''' </summary>
    Public Sub setAguarde(ByVal aguarda As Boolean)
        If aguarda Then
            Dim aguarde As New Label()
            aguarde.Text = "Aguarde..."
            aguarde.Name = "labelAguarde"
            aguarde.Width = Me.Width
            aguarde.Height = Me.Height
            aguarde.TextAlign = ContentAlignment.MiddleCenter
            ' An alpha of 25 out of 255 gives a faint dark tint over the form rather than an
            ' opaque cover.
            aguarde.BackColor = Drawing.Color.FromArgb(25, Drawing.Color.Black)
            aguarde.Font = New System.Drawing.Font("Arial", 14)
            aguarde.ForeColor = Drawing.Color.White
            Me.Controls.Add(aguarde)
            Me.Controls.Item("labelAguarde").BringToFront()
            Me.Controls.Item("labelAguarde").BackColor = Drawing.Color.FromArgb(25, Drawing.Color.Black)

        Else
            Me.Controls.RemoveByKey("labelAguarde")
        End If
    End Sub

    Public Function getPaquetesDatos() As List(Of PaqueteDatos)
        Return paquetesDatos
    End Function
    ''' <summary>
    ''' Order matters here. Addresses are gathered from every control, then sorted and
    ''' de-duplicated, and only then grouped into blocks. The grouping relies on the sorted order to
    ''' detect runs of consecutive addresses.
    ''' </summary>
    Public Sub generaPaquetesParaLeer()

        procesaComponenteParaLeer(tempEnteros, layoutValoresInstantaneos)

        eliminaRepetidos(tempEnteros)

        generaListaPaquetes(tempEnteros, paquetesDatos)

    End Sub
    ''' <summary>
    ''' The values shown come from the field paquetesDatos through buscaDireccion. paqs is only
    ''' handed down through the recursion.
    ''' </summary>
    Public Sub cargaListaPaquetesEnInterfaz(ByRef paqs As List(Of PaqueteDatos))

        actualizaLayout(layoutValoresInstantaneos, paqs)

    End Sub
    ''' <summary>
    ''' Types are matched exactly with GetType equality, so a subclass of these forms is ignored. A
    ''' formSelectCondicional also has its nested LayoutSubParametros refreshed recursively.
    ''' </summary>
    Private Sub actualizaLayout(ByRef layout As TableLayoutPanel, ByRef paqs As List(Of PaqueteDatos))
        Dim obj
        For Each obj In layout.Controls
            If obj.GetType() = GetType(formSelectCondicional) Then
                Dim selCondicional As formSelectCondicional = DirectCast(obj, formSelectCondicional)
                selCondicional.setValorPLCAsync(buscaDireccion(selCondicional.direccionMemoria, 1).valores(0))
                actualizaLayout(selCondicional.LayoutSubParametros, paqs)
            End If
            If obj.GetType() = GetType(formNumerico) Then
                Dim numerico As formNumerico = DirectCast(obj, formNumerico)
                ' The register value is stored into a Short array, so it is narrowed from Integer.
                Dim valoresTemp(0) As Short
                valoresTemp(0) = buscaDireccion(numerico.direccionMemoria, 1).valores(0)
                numerico.setValorPLCAsync(valoresTemp)
            End If
            If obj.GetType() = GetType(formSelect) Then
                Dim selec As formSelect = DirectCast(obj, formSelect)
                selec.setValorPLCAsync(buscaDireccion(selec.direccionMemoria, 1).valores(0))
            End If
            If obj.GetType() = GetType(formBooleano) Then
                Dim booleano As formBooleano = DirectCast(obj, formBooleano)
                booleano.setValorPLCEnteroAsync(buscaDireccion(booleano.direccionMemoria, 1).valores(0))
            End If
        Next obj
    End Sub
    ''' <summary>
    ''' The first block that holds the whole range wins. For example, a block at 100 with 5 values
    ''' covers 100 to 104. For dir 102 and longitud 2, pivote is 2, so values 2 and 3 are copied
    ''' into a new list. A range that straddles two blocks is not found, and the function returns
    ''' Nothing.
    ''' </summary>
    Public Function buscaDireccion(ByVal dir As Integer, ByVal longitud As Integer) As PaqueteDatos
        For Each paq As PaqueteDatos In paquetesDatos
            If paq.direccionMemoria <= dir And (paq.direccionMemoria + paq.valores.Count - 1) >= (dir + longitud - 1) Then
                Dim PaqueteRet As PaqueteDatos

                PaqueteRet.direccionMemoria = dir
                PaqueteRet.estado = paq.estado
                PaqueteRet.valores = New List(Of Integer)
                Dim pivote As Integer = (dir - paq.direccionMemoria)
                Dim c As Integer
                For c = 0 To longitud - 1
                    PaqueteRet.valores.Add(paq.valores(pivote + c))
                Next
                Return PaqueteRet
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Every word is zeroed first because booleans are OR-ed into their word. Without the reset,
    ''' bits from a previous load would survive.
    ''' </summary>
    Public Sub cargaInterfazEnListaPaquetes(ByRef paqs As List(Of PaqueteDatos))

        blanqueaPaqs(paqs)
        actualizaPaquetes(layoutValoresInstantaneos, paqs)

    End Sub
    Private Sub blanqueaPaqs(ByRef paqs As List(Of PaqueteDatos))
        Dim a As Integer
        Dim b As Integer
        For a = 0 To paqs.Count - 1
            Dim pac As PaqueteDatos = paqs.Item(a)
            For b = 0 To pac.valores.Count - 1
                ' Writing through valores changes the list held by the block, so the zeroing is
                ' seen by paqs.
                paqs(a).valores(b) = 0
            Next
        Next
    End Sub
    Public Sub actualizaPaquetes(ByRef layout As TableLayoutPanel, ByRef paqs As List(Of PaqueteDatos))
        ' obj is late bound, so direccionMemoria and getValorParaPlaca are resolved at run time on
        ' whichever form type matched.
        For Each obj In layout.Controls
            If obj.GetType() = GetType(formSelectCondicional) Then
                actualizaPaqs(paqs, obj.direccionMemoria, obj.getValorParaPlaca)
                actualizaPaquetes(DirectCast(obj, formSelectCondicional).LayoutSubParametros, paqs)
            End If
            If obj.GetType() = GetType(formNumerico) Then
                actualizaPaqs(paqs, obj.direccionMemoria, obj.getValorParaPlaca)
            End If
            If obj.GetType() = GetType(formSelect) Then
                actualizaPaqs(paqs, obj.direccionMemoria, obj.getValorParaPlaca)
            End If
            If obj.GetType() = GetType(formBooleano) Then
                ' esBit True makes the boolean's value be OR-ed into the word. This lets several
                ' booleans that share one address each set their own bits.
                actualizaPaqs(paqs, obj.direccionMemoria, obj.getValorParaPlacaEntero, True)
            End If

        Next obj
    End Sub
    ''' <summary>
    ''' Every covering block is written, and an address outside all blocks changes nothing. The
    ''' range check here uses longitud. For example, a block at 200 with longitud 3 takes address
    ''' 202 at index 2.
    ''' </summary>
    Sub actualizaPaqs(ByRef paqs As List(Of PaqueteDatos), ByRef direccionMemoria As Integer, ByRef value As Integer, Optional ByVal esBit As Boolean = False)
        Dim a As Integer
        For a = 0 To paqs.Count - 1
            If paqs.Item(a).direccionMemoria <= direccionMemoria And (paqs.Item(a).direccionMemoria + paqs.Item(a).longitud - 1) >= direccionMemoria Then
                If esBit = False Then
                    paqs.Item(a).valores(direccionMemoria - paqs.Item(a).direccionMemoria) = value
                Else
                    Dim tempval As Integer = 0
                    tempval = paqs.Item(a).valores(direccionMemoria - paqs.Item(a).direccionMemoria)
                    paqs(a).valores(direccionMemoria - paqs.Item(a).direccionMemoria) = tempval Or value
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' The walk runs backwards so that each RemoveAt only shifts entries already visited. For
    ''' example, [5,3,5] sorts to [3,5,5] and ends as [3,5]. Empty and one-item lists pass through
    ''' unchanged.
    ''' </summary>
    Public Sub eliminaRepetidos(ByRef lista As List(Of Integer))
        lista.Sort()
        Dim b As Integer
        For b = lista.Count - 1 To 1 Step -1
            If lista.Item(b) = lista.Item(b - 1) Then
                lista.RemoveAt(b)
            End If
        Next
    End Sub
    Public Sub procesaComponenteParaLeer(ByRef valtemps As List(Of Integer), ByRef layout As TableLayoutPanel)
        Dim obj
        For Each obj In layout.Controls
            Call procesaObjetoParaLeer(valtemps, obj)
        Next obj
    End Sub
    ''' <summary>
    ''' A formSelectCondicional adds its own address, then adds the address of every control in each
    ''' of its subgrupos, recursively. Controls of any other type add nothing.
    ''' </summary>
    Public Sub procesaObjetoParaLeer(ByRef valtemps As List(Of Integer), ByRef Control As Object)
        If Control.GetType() = GetType(formSelectCondicional) Then
            valtemps.Add(Control.direccionMemoria)
            Dim a
            For Each a In DirectCast(Control, formSelectCondicional).subgrupos
                Dim b
                For Each b In a
                    procesaObjetoParaLeer(valtemps, b)
                Next
            Next
        End If
        If Control.GetType() = GetType(formNumerico) Then
            valtemps.Add(Control.direccionMemoria)
        End If
        If Control.GetType() = GetType(formSelect) Then
            valtemps.Add(Control.direccionMemoria)
        End If
        If Control.GetType() = GetType(formBooleano) Then
            valtemps.Add(Control.direccionMemoria)
        End If
    End Sub
    ''' <summary>
    ''' The list must arrive sorted and without duplicates. Each block keeps longitud equal to the
    ''' number of entries in valores, with every value starting at 0.
    ''' </summary>
    Public Sub generaListaPaquetes(ByRef tempPack As List(Of Integer), ByRef paqDatos As List(Of PaqueteDatos))
        Dim numPacMaxVal As Integer = 50
        Dim addressBase As Integer = -1
        Dim i As Integer = 0
        Dim paqTemp As PaqueteDatos
        ' The trailing -1 differs from the expected next address after the last real one, so it
        ' forces the last real block to be flushed. The block it opens is never added, and the -1
        ' stays in tempPack.
        tempPack.Add(-1)
        Dim registros As Integer = 0
        Dim longActual As Integer = 1
        For Each dirvalor As Integer In tempPack
            ' longActual reaches 51 after 50 registers. Resetting addressBase to a value that
            ' neither an address nor the -1 matches forces the next address into a new block even
            ' if it is consecutive.
            If longActual >= numPacMaxVal + 1 Then
                addressBase = Integer.MinValue
                longActual = 1
            End If
            ' An address equal to the previous one plus 1 extends the current block. For example,
            ' 10, 11, 12, 20 gives a block at 10 of length 3, then a block at 20 of length 1.
            If dirvalor = addressBase Then
                paqTemp.longitud += 1
                paqTemp.valores.Add(0)
            Else
                ' On the first address there is no block built yet, so there is nothing to flush.
                If registros > 0 Then
                    paqDatos.Add(paqTemp)
                End If
                paqTemp = New PaqueteDatos()
                paqTemp.direccionMemoria = dirvalor
                paqTemp.longitud = 1
                paqTemp.valores = New List(Of Integer)
                paqTemp.valores.Add(0)
                longActual = 1


            End If
            registros += 1
            longActual += 1
            ' Holds the only address that would continue the current run on the next iteration.
            addressBase = dirvalor + 1
        Next
    End Sub
End Class
