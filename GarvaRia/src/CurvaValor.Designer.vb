<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CurvaValor
    Inherits System.Windows.Forms.UserControl

    'UserControl reemplaza a Dispose para limpiar la lista de componentes.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Requerido por el Diseñador de Windows Forms
    Private components As System.ComponentModel.IContainer

    'NOTA: el Diseñador de Windows Forms necesita el siguiente procedimiento
    'Se puede modificar usando el Diseñador de Windows Forms.  
    'No lo modifique con el editor de código.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblMainCursorPosition = New System.Windows.Forms.Label()
        Me.dataGridReferencias = New System.Windows.Forms.DataGridView()
        Me.Nombre = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Color = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.FechaUltimoValor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.UltimoValor = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ReglaPromedio = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.deltaTemp = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Graf = New System.Windows.Forms.DataGridViewCheckBoxColumn()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.lblSecondCursorPosition = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.lblDeltaRegla = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblTiempoDiferencial = New System.Windows.Forms.Label()
        Me.btnLimpiarGrafica = New System.Windows.Forms.Button()
        Me.btnGuardarCSV = New System.Windows.Forms.Button()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dataGridReferencias, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Chart1
        '
        Me.Chart1.BackgroundImageLayout = System.Windows.Forms.ImageLayout.None
        Me.Chart1.BackSecondaryColor = System.Drawing.Color.White
        ChartArea1.BorderColor = System.Drawing.Color.White
        ChartArea1.Name = "ChartArea1"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.IsSoftShadows = False
        Me.Chart1.Location = New System.Drawing.Point(0, 0)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Palette = System.Windows.Forms.DataVisualization.Charting.ChartColorPalette.Bright
        Me.Chart1.Size = New System.Drawing.Size(773, 245)
        Me.Chart1.TabIndex = 1
        Me.Chart1.Text = "Chart1"
        Me.Chart1.TextAntiAliasingQuality = System.Windows.Forms.DataVisualization.Charting.TextAntiAliasingQuality.Normal
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.BackColor = System.Drawing.Color.White
        Me.Label2.Location = New System.Drawing.Point(583, 259)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(135, 13)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Inicio region Seleccionada:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblMainCursorPosition
        '
        Me.lblMainCursorPosition.BackColor = System.Drawing.Color.White
        Me.lblMainCursorPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMainCursorPosition.ForeColor = System.Drawing.Color.Black
        Me.lblMainCursorPosition.Location = New System.Drawing.Point(583, 272)
        Me.lblMainCursorPosition.Name = "lblMainCursorPosition"
        Me.lblMainCursorPosition.Size = New System.Drawing.Size(116, 13)
        Me.lblMainCursorPosition.TabIndex = 8
        Me.lblMainCursorPosition.Text = "Label3"
        Me.lblMainCursorPosition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'dataGridReferencias
        '
        Me.dataGridReferencias.AllowUserToAddRows = False
        Me.dataGridReferencias.AllowUserToDeleteRows = False
        Me.dataGridReferencias.AllowUserToResizeColumns = False
        Me.dataGridReferencias.AllowUserToResizeRows = False
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.SystemColors.Control
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dataGridReferencias.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dataGridReferencias.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dataGridReferencias.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Nombre, Me.Color, Me.FechaUltimoValor, Me.UltimoValor, Me.ReglaPromedio, Me.deltaTemp, Me.Graf})
        Me.dataGridReferencias.EditMode = System.Windows.Forms.DataGridViewEditMode.EditOnEnter
        Me.dataGridReferencias.ImeMode = System.Windows.Forms.ImeMode.Off
        Me.dataGridReferencias.Location = New System.Drawing.Point(4, 251)
        Me.dataGridReferencias.MultiSelect = False
        Me.dataGridReferencias.Name = "dataGridReferencias"
        Me.dataGridReferencias.RowHeadersVisible = False
        Me.dataGridReferencias.RowHeadersWidth = 38
        Me.dataGridReferencias.Size = New System.Drawing.Size(559, 194)
        Me.dataGridReferencias.TabIndex = 10
        '
        'Nombre
        '
        Me.Nombre.Frozen = True
        Me.Nombre.HeaderText = "Nombre"
        Me.Nombre.Name = "Nombre"
        Me.Nombre.ReadOnly = True
        Me.Nombre.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Nombre.Width = 60
        '
        'Color
        '
        Me.Color.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.ColumnHeader
        Me.Color.Frozen = True
        Me.Color.HeaderText = "Color"
        Me.Color.Name = "Color"
        Me.Color.ReadOnly = True
        Me.Color.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.Color.Width = 56
        '
        'FechaUltimoValor
        '
        Me.FechaUltimoValor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.Honeydew
        Me.FechaUltimoValor.DefaultCellStyle = DataGridViewCellStyle2
        Me.FechaUltimoValor.FillWeight = 110.0!
        Me.FechaUltimoValor.Frozen = True
        Me.FechaUltimoValor.HeaderText = ""
        Me.FechaUltimoValor.MinimumWidth = 110
        Me.FechaUltimoValor.Name = "FechaUltimoValor"
        Me.FechaUltimoValor.ReadOnly = True
        Me.FechaUltimoValor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.FechaUltimoValor.ToolTipText = "Fecha del último valor"
        Me.FechaUltimoValor.Width = 110
        '
        'UltimoValor
        '
        Me.UltimoValor.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.AllCells
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.Honeydew
        Me.UltimoValor.DefaultCellStyle = DataGridViewCellStyle3
        Me.UltimoValor.Frozen = True
        Me.UltimoValor.HeaderText = "Ultimo Valor (°C)"
        Me.UltimoValor.Name = "UltimoValor"
        Me.UltimoValor.ReadOnly = True
        Me.UltimoValor.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.Programmatic
        Me.UltimoValor.ToolTipText = "Ultimo Valor"
        Me.UltimoValor.Width = 84
        '
        'ReglaPromedio
        '
        Me.ReglaPromedio.Frozen = True
        Me.ReglaPromedio.HeaderText = "Valor Regla  Roja (°C )"
        Me.ReglaPromedio.Name = "ReglaPromedio"
        Me.ReglaPromedio.ReadOnly = True
        '
        'deltaTemp
        '
        Me.deltaTemp.Frozen = True
        Me.deltaTemp.HeaderText = "Delta Temp. (°C)"
        Me.deltaTemp.Name = "deltaTemp"
        Me.deltaTemp.ReadOnly = True
        '
        'Graf
        '
        Me.Graf.FalseValue = "False"
        Me.Graf.Frozen = True
        Me.Graf.HeaderText = "Graf."
        Me.Graf.IndeterminateValue = ""
        Me.Graf.Name = "Graf"
        Me.Graf.TrueValue = "True"
        Me.Graf.Width = 50
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(773, 451)
        Me.ShapeContainer1.TabIndex = 15
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.BackColor = System.Drawing.Color.White
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(575, 252)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(184, 118)
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.BackColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(583, 285)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(122, 13)
        Me.Label4.TabIndex = 16
        Me.Label4.Text = "Fin región seleccionada:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblSecondCursorPosition
        '
        Me.lblSecondCursorPosition.BackColor = System.Drawing.Color.White
        Me.lblSecondCursorPosition.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSecondCursorPosition.ForeColor = System.Drawing.Color.Black
        Me.lblSecondCursorPosition.Location = New System.Drawing.Point(583, 298)
        Me.lblSecondCursorPosition.Name = "lblSecondCursorPosition"
        Me.lblSecondCursorPosition.Size = New System.Drawing.Size(116, 13)
        Me.lblSecondCursorPosition.TabIndex = 17
        Me.lblSecondCursorPosition.Text = "Label5"
        Me.lblSecondCursorPosition.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(583, 311)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(91, 13)
        Me.Label1.TabIndex = 18
        Me.Label1.Text = "Delta Tiempo (Ti):"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblDeltaRegla
        '
        Me.lblDeltaRegla.BackColor = System.Drawing.Color.White
        Me.lblDeltaRegla.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDeltaRegla.ForeColor = System.Drawing.Color.Black
        Me.lblDeltaRegla.Location = New System.Drawing.Point(583, 324)
        Me.lblDeltaRegla.Name = "lblDeltaRegla"
        Me.lblDeltaRegla.Size = New System.Drawing.Size(165, 13)
        Me.lblDeltaRegla.TabIndex = 19
        Me.lblDeltaRegla.Text = "Label3"
        Me.lblDeltaRegla.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.BackColor = System.Drawing.Color.White
        Me.Label3.Location = New System.Drawing.Point(583, 337)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(52, 13)
        Me.Label3.TabIndex = 20
        Me.Label3.Text = "Td (Ti/4):"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblTiempoDiferencial
        '
        Me.lblTiempoDiferencial.BackColor = System.Drawing.Color.White
        Me.lblTiempoDiferencial.ForeColor = System.Drawing.Color.Black
        Me.lblTiempoDiferencial.Location = New System.Drawing.Point(583, 350)
        Me.lblTiempoDiferencial.Name = "lblTiempoDiferencial"
        Me.lblTiempoDiferencial.Size = New System.Drawing.Size(165, 13)
        Me.lblTiempoDiferencial.TabIndex = 21
        Me.lblTiempoDiferencial.Text = "Label3"
        Me.lblTiempoDiferencial.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnLimpiarGrafica
        '
        Me.btnLimpiarGrafica.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLimpiarGrafica.Image = My.Resources.Resources.draw_eraser
        Me.btnLimpiarGrafica.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLimpiarGrafica.Location = New System.Drawing.Point(639, 374)
        Me.btnLimpiarGrafica.Name = "btnLimpiarGrafica"
        Me.btnLimpiarGrafica.Size = New System.Drawing.Size(122, 33)
        Me.btnLimpiarGrafica.TabIndex = 3
        Me.btnLimpiarGrafica.Text = "Limpiar Gráfica"
        Me.btnLimpiarGrafica.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLimpiarGrafica.UseVisualStyleBackColor = True
        '
        'btnGuardarCSV
        '
        Me.btnGuardarCSV.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardarCSV.Image = My.Resources.Resources.document_export
        Me.btnGuardarCSV.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuardarCSV.Location = New System.Drawing.Point(639, 411)
        Me.btnGuardarCSV.Name = "btnGuardarCSV"
        Me.btnGuardarCSV.Size = New System.Drawing.Size(122, 34)
        Me.btnGuardarCSV.TabIndex = 2
        Me.btnGuardarCSV.Text = "Guardar *.csv"
        Me.btnGuardarCSV.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardarCSV.UseVisualStyleBackColor = True
        '
        'CurvaValor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Controls.Add(Me.lblTiempoDiferencial)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.lblDeltaRegla)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.lblSecondCursorPosition)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.dataGridReferencias)
        Me.Controls.Add(Me.lblMainCursorPosition)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.btnLimpiarGrafica)
        Me.Controls.Add(Me.btnGuardarCSV)
        Me.Controls.Add(Me.Chart1)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.Name = "CurvaValor"
        Me.Size = New System.Drawing.Size(773, 451)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataGridReferencias, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Chart1 As System.Windows.Forms.DataVisualization.Charting.Chart
    Friend WithEvents btnGuardarCSV As System.Windows.Forms.Button
    Friend WithEvents btnLimpiarGrafica As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblMainCursorPosition As System.Windows.Forms.Label
    Friend WithEvents dataGridReferencias As System.Windows.Forms.DataGridView
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblSecondCursorPosition As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblDeltaRegla As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblTiempoDiferencial As System.Windows.Forms.Label
    Friend WithEvents Nombre As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Color As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents FechaUltimoValor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents UltimoValor As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ReglaPromedio As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents deltaTemp As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Graf As System.Windows.Forms.DataGridViewCheckBoxColumn

End Class
