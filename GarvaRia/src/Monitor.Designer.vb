<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Monitor
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.bxPuerto = New System.Windows.Forms.ComboBox()
        Me.bxVelocidad = New System.Windows.Forms.ComboBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.bxParidad = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.bxBitParada = New System.Windows.Forms.ComboBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.bxIdModbus = New System.Windows.Forms.NumericUpDown()
        Me.layoutGraficasHistoricas = New System.Windows.Forms.TableLayoutPanel()
        Me.btnEstadoBuffers = New System.Windows.Forms.Button()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.bxRefrescoSegundos = New System.Windows.Forms.NumericUpDown()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.LineShape1 = New Microsoft.VisualBasic.PowerPacks.LineShape()
        Me.PanelConfiguracion = New System.Windows.Forms.Panel()
        Me.ShapeContainer2 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.ShapeContainer1 = New Microsoft.VisualBasic.PowerPacks.ShapeContainer()
        Me.RectangleShape1 = New Microsoft.VisualBasic.PowerPacks.RectangleShape()
        Me.btnAbrir = New System.Windows.Forms.Button()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.btnRefrescar = New System.Windows.Forms.Button()
        Me.btnEscribir = New System.Windows.Forms.Button()
        Me.btnFrenar = New System.Windows.Forms.Button()
        Me.btnIniciar = New System.Windows.Forms.Button()
        Me.layoutParametros = New GarvaRia.layoutParametros()
        CType(Me.bxIdModbus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.bxRefrescoSegundos, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelConfiguracion.SuspendLayout()
        Me.SuspendLayout()
        '
        'bxPuerto
        '
        Me.bxPuerto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bxPuerto.FormattingEnabled = True
        Me.bxPuerto.Location = New System.Drawing.Point(3, 30)
        Me.bxPuerto.Name = "bxPuerto"
        Me.bxPuerto.Size = New System.Drawing.Size(106, 21)
        Me.bxPuerto.TabIndex = 23
        '
        'bxVelocidad
        '
        Me.bxVelocidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bxVelocidad.FormattingEnabled = True
        Me.bxVelocidad.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "56000", "115200", "128000", "256000"})
        Me.bxVelocidad.Location = New System.Drawing.Point(116, 30)
        Me.bxVelocidad.Name = "bxVelocidad"
        Me.bxVelocidad.Size = New System.Drawing.Size(132, 21)
        Me.bxVelocidad.TabIndex = 24
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(3, 14)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(41, 13)
        Me.Label1.TabIndex = 25
        Me.Label1.Text = "Puerto:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(116, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(57, 13)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Velocidad:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(254, 13)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(46, 13)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Paridad:"
        '
        'bxParidad
        '
        Me.bxParidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bxParidad.FormattingEnabled = True
        Me.bxParidad.Items.AddRange(New Object() {"None", "Odd", "Even"})
        Me.bxParidad.Location = New System.Drawing.Point(254, 30)
        Me.bxParidad.Name = "bxParidad"
        Me.bxParidad.Size = New System.Drawing.Size(43, 21)
        Me.bxParidad.TabIndex = 27
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(303, 13)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(73, 13)
        Me.Label4.TabIndex = 30
        Me.Label4.Text = "Bit de parada:"
        '
        'bxBitParada
        '
        Me.bxBitParada.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bxBitParada.FormattingEnabled = True
        Me.bxBitParada.Items.AddRange(New Object() {"1", "2"})
        Me.bxBitParada.Location = New System.Drawing.Point(303, 30)
        Me.bxBitParada.Name = "bxBitParada"
        Me.bxBitParada.Size = New System.Drawing.Size(70, 21)
        Me.bxBitParada.TabIndex = 29
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(376, 13)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(62, 13)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "ID Modbus:"
        '
        'bxIdModbus
        '
        Me.bxIdModbus.Location = New System.Drawing.Point(379, 30)
        Me.bxIdModbus.Maximum = New Decimal(New Integer() {254, 0, 0, 0})
        Me.bxIdModbus.Name = "bxIdModbus"
        Me.bxIdModbus.Size = New System.Drawing.Size(56, 20)
        Me.bxIdModbus.TabIndex = 34
        '
        'layoutGraficasHistoricas
        '
        Me.layoutGraficasHistoricas.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.layoutGraficasHistoricas.AutoScroll = True
        Me.layoutGraficasHistoricas.BackColor = System.Drawing.Color.WhiteSmoke
        Me.layoutGraficasHistoricas.ColumnCount = 1
        Me.layoutGraficasHistoricas.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.layoutGraficasHistoricas.Location = New System.Drawing.Point(437, 72)
        Me.layoutGraficasHistoricas.Margin = New System.Windows.Forms.Padding(0)
        Me.layoutGraficasHistoricas.Name = "layoutGraficasHistoricas"
        Me.layoutGraficasHistoricas.RowCount = 1
        Me.layoutGraficasHistoricas.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.layoutGraficasHistoricas.Size = New System.Drawing.Size(800, 350)
        Me.layoutGraficasHistoricas.TabIndex = 32
        '
        'btnEstadoBuffers
        '
        Me.btnEstadoBuffers.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEstadoBuffers.ForeColor = System.Drawing.Color.DimGray
        Me.btnEstadoBuffers.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEstadoBuffers.Location = New System.Drawing.Point(1165, 17)
        Me.btnEstadoBuffers.Name = "btnEstadoBuffers"
        Me.btnEstadoBuffers.Size = New System.Drawing.Size(70, 38)
        Me.btnEstadoBuffers.TabIndex = 38
        Me.btnEstadoBuffers.Text = "Estado de  BUFFERS"
        Me.btnEstadoBuffers.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEstadoBuffers.UseVisualStyleBackColor = True
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(455, 11)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(148, 13)
        Me.Label6.TabIndex = 41
        Me.Label6.Text = "Graficas, Periodo Adquisición:"
        '
        'bxRefrescoSegundos
        '
        Me.bxRefrescoSegundos.Location = New System.Drawing.Point(458, 30)
        Me.bxRefrescoSegundos.Maximum = New Decimal(New Integer() {9000, 0, 0, 0})
        Me.bxRefrescoSegundos.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.bxRefrescoSegundos.Name = "bxRefrescoSegundos"
        Me.bxRefrescoSegundos.Size = New System.Drawing.Size(71, 20)
        Me.bxRefrescoSegundos.TabIndex = 42
        Me.bxRefrescoSegundos.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(535, 32)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(61, 13)
        Me.Label7.TabIndex = 43
        Me.Label7.Text = "(Segundos)"
        '
        'LineShape1
        '
        Me.LineShape1.Name = "LineShape1"
        Me.LineShape1.X1 = 447
        Me.LineShape1.X2 = 447
        Me.LineShape1.Y1 = 8
        Me.LineShape1.Y2 = 52
        '
        'PanelConfiguracion
        '
        Me.PanelConfiguracion.BackColor = System.Drawing.Color.LightSteelBlue
        Me.PanelConfiguracion.Controls.Add(Me.Label7)
        Me.PanelConfiguracion.Controls.Add(Me.Label6)
        Me.PanelConfiguracion.Controls.Add(Me.bxRefrescoSegundos)
        Me.PanelConfiguracion.Controls.Add(Me.bxPuerto)
        Me.PanelConfiguracion.Controls.Add(Me.Label1)
        Me.PanelConfiguracion.Controls.Add(Me.bxVelocidad)
        Me.PanelConfiguracion.Controls.Add(Me.Label2)
        Me.PanelConfiguracion.Controls.Add(Me.bxParidad)
        Me.PanelConfiguracion.Controls.Add(Me.Label3)
        Me.PanelConfiguracion.Controls.Add(Me.bxBitParada)
        Me.PanelConfiguracion.Controls.Add(Me.Label4)
        Me.PanelConfiguracion.Controls.Add(Me.bxIdModbus)
        Me.PanelConfiguracion.Controls.Add(Me.Label5)
        Me.PanelConfiguracion.Controls.Add(Me.ShapeContainer2)
        Me.PanelConfiguracion.Location = New System.Drawing.Point(217, 4)
        Me.PanelConfiguracion.Name = "PanelConfiguracion"
        Me.PanelConfiguracion.Size = New System.Drawing.Size(631, 57)
        Me.PanelConfiguracion.TabIndex = 45
        '
        'ShapeContainer2
        '
        Me.ShapeContainer2.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer2.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer2.Name = "ShapeContainer2"
        Me.ShapeContainer2.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.LineShape1})
        Me.ShapeContainer2.Size = New System.Drawing.Size(631, 57)
        Me.ShapeContainer2.TabIndex = 35
        Me.ShapeContainer2.TabStop = False
        '
        'ShapeContainer1
        '
        Me.ShapeContainer1.Location = New System.Drawing.Point(0, 0)
        Me.ShapeContainer1.Margin = New System.Windows.Forms.Padding(0)
        Me.ShapeContainer1.Name = "ShapeContainer1"
        Me.ShapeContainer1.Shapes.AddRange(New Microsoft.VisualBasic.PowerPacks.Shape() {Me.RectangleShape1})
        Me.ShapeContainer1.Size = New System.Drawing.Size(1247, 431)
        Me.ShapeContainer1.TabIndex = 50
        Me.ShapeContainer1.TabStop = False
        '
        'RectangleShape1
        '
        Me.RectangleShape1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.RectangleShape1.BackColor = System.Drawing.Color.LightSteelBlue
        Me.RectangleShape1.BackStyle = Microsoft.VisualBasic.PowerPacks.BackStyle.Opaque
        Me.RectangleShape1.Location = New System.Drawing.Point(-2, -5)
        Me.RectangleShape1.Name = "RectangleShape1"
        Me.RectangleShape1.Size = New System.Drawing.Size(1252, 67)
        '
        'btnAbrir
        '
        Me.btnAbrir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnAbrir.Image = My.Resources.Resources.folder_icon
        Me.btnAbrir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbrir.Location = New System.Drawing.Point(240, 71)
        Me.btnAbrir.Name = "btnAbrir"
        Me.btnAbrir.Size = New System.Drawing.Size(90, 29)
        Me.btnAbrir.TabIndex = 49
        Me.btnAbrir.Text = "Abrir"
        Me.btnAbrir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAbrir.UseVisualStyleBackColor = True
        '
        'btnGuardar
        '
        Me.btnGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnGuardar.Image = My.Resources.Resources.bullet_disk_icon
        Me.btnGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuardar.Location = New System.Drawing.Point(336, 71)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(90, 29)
        Me.btnGuardar.TabIndex = 48
        Me.btnGuardar.Text = "Guardar"
        Me.btnGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar.UseVisualStyleBackColor = True
        '
        'btnRefrescar
        '
        Me.btnRefrescar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnRefrescar.Image = My.Resources.Resources.arrow_refresh
        Me.btnRefrescar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnRefrescar.Location = New System.Drawing.Point(12, 68)
        Me.btnRefrescar.Name = "btnRefrescar"
        Me.btnRefrescar.Size = New System.Drawing.Size(79, 34)
        Me.btnRefrescar.TabIndex = 47
        Me.btnRefrescar.Text = "Leer"
        Me.btnRefrescar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnRefrescar.UseVisualStyleBackColor = True
        '
        'btnEscribir
        '
        Me.btnEscribir.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnEscribir.Image = My.Resources.Resources.arrow_right
        Me.btnEscribir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnEscribir.Location = New System.Drawing.Point(97, 68)
        Me.btnEscribir.Name = "btnEscribir"
        Me.btnEscribir.Size = New System.Drawing.Size(90, 34)
        Me.btnEscribir.TabIndex = 46
        Me.btnEscribir.Text = "Escribir"
        Me.btnEscribir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnEscribir.UseVisualStyleBackColor = True
        '
        'btnFrenar
        '
        Me.btnFrenar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnFrenar.Image = My.Resources.Resources.Media_Controls_Stop_icon
        Me.btnFrenar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnFrenar.Location = New System.Drawing.Point(116, 12)
        Me.btnFrenar.Name = "btnFrenar"
        Me.btnFrenar.Size = New System.Drawing.Size(90, 38)
        Me.btnFrenar.TabIndex = 21
        Me.btnFrenar.Text = "PARAR"
        Me.btnFrenar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnFrenar.UseVisualStyleBackColor = True
        '
        'btnIniciar
        '
        Me.btnIniciar.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnIniciar.Image = My.Resources.Resources.Media_Controls_Play_icon
        Me.btnIniciar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnIniciar.Location = New System.Drawing.Point(12, 12)
        Me.btnIniciar.Name = "btnIniciar"
        Me.btnIniciar.Size = New System.Drawing.Size(90, 38)
        Me.btnIniciar.TabIndex = 20
        Me.btnIniciar.Text = "INICIAR"
        Me.btnIniciar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnIniciar.UseVisualStyleBackColor = True
        '
        'layoutParametros
        '
        Me.layoutParametros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.layoutParametros.AutoSize = True
        Me.layoutParametros.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.layoutParametros.BackColor = System.Drawing.Color.DarkGray
        Me.layoutParametros.Location = New System.Drawing.Point(12, 108)
        Me.layoutParametros.Name = "layoutParametros"
        Me.layoutParametros.Size = New System.Drawing.Size(414, 311)
        Me.layoutParametros.TabIndex = 51
        '
        'Monitor
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1247, 431)
        Me.Controls.Add(Me.layoutParametros)
        Me.Controls.Add(Me.btnAbrir)
        Me.Controls.Add(Me.btnGuardar)
        Me.Controls.Add(Me.btnRefrescar)
        Me.Controls.Add(Me.btnEscribir)
        Me.Controls.Add(Me.PanelConfiguracion)
        Me.Controls.Add(Me.btnEstadoBuffers)
        Me.Controls.Add(Me.layoutGraficasHistoricas)
        Me.Controls.Add(Me.btnFrenar)
        Me.Controls.Add(Me.btnIniciar)
        Me.Controls.Add(Me.ShapeContainer1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimizeBox = False
        Me.Name = "Monitor"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.Text = "ExpanSetup / Monitor"
        CType(Me.bxIdModbus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.bxRefrescoSegundos, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelConfiguracion.ResumeLayout(False)
        Me.PanelConfiguracion.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnIniciar As System.Windows.Forms.Button
    Friend WithEvents btnFrenar As System.Windows.Forms.Button
    Friend WithEvents bxPuerto As System.Windows.Forms.ComboBox
    Friend WithEvents bxVelocidad As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents bxParidad As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents bxBitParada As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents bxIdModbus As System.Windows.Forms.NumericUpDown
    Friend WithEvents layoutGraficasHistoricas As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnEstadoBuffers As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents bxRefrescoSegundos As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents LineShape1 As Microsoft.VisualBasic.PowerPacks.LineShape
    Friend WithEvents PanelConfiguracion As System.Windows.Forms.Panel
    Friend WithEvents ShapeContainer2 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents btnEscribir As System.Windows.Forms.Button
    Friend WithEvents btnRefrescar As System.Windows.Forms.Button
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents btnAbrir As System.Windows.Forms.Button
    Friend WithEvents ShapeContainer1 As Microsoft.VisualBasic.PowerPacks.ShapeContainer
    Friend WithEvents RectangleShape1 As Microsoft.VisualBasic.PowerPacks.RectangleShape
    Public WithEvents layoutParametros As GarvaRia.layoutParametros
End Class
