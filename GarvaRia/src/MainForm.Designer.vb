<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MainForm
    Inherits System.Windows.Forms.Form

    'Form reemplaza a Dispose para limpiar la lista de componentes.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(MainForm))
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.bxPlacaSeleccionada = New System.Windows.Forms.ComboBox()
        Me.lblPlaca = New System.Windows.Forms.Label()
        Me.lblDescripcion = New System.Windows.Forms.Label()
        Me.layoutParametros = New System.Windows.Forms.TableLayoutPanel()
        Me.bxPuerto = New System.Windows.Forms.ComboBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuStrip1 = New System.Windows.Forms.MenuStrip()
        Me.ArchivoToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AcercaDeToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SalirToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnMonitor = New System.Windows.Forms.Button()
        Me.btnDetectaExpancion = New System.Windows.Forms.Button()
        Me.btnLeerConfiguracion = New System.Windows.Forms.Button()
        Me.btnGuardar = New System.Windows.Forms.Button()
        Me.btnAbrir = New System.Windows.Forms.Button()
        Me.btnConfigurarPlaca = New System.Windows.Forms.Button()
        Me.BindingSource1 = New System.Windows.Forms.BindingSource(Me.components)
        Me.btnBuscarExpansion = New System.Windows.Forms.Button()
        Me.MenuStrip1.SuspendLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.Size = New System.Drawing.Size(125, 150)
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Arial Black", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Gray
        Me.Label1.Location = New System.Drawing.Point(14, 75)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(196, 18)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Configuración de la placa:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(476, 96)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(69, 15)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Dispositivo:"
        '
        'bxPlacaSeleccionada
        '
        Me.bxPlacaSeleccionada.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bxPlacaSeleccionada.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bxPlacaSeleccionada.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bxPlacaSeleccionada.FormattingEnabled = True
        Me.bxPlacaSeleccionada.Location = New System.Drawing.Point(551, 93)
        Me.bxPlacaSeleccionada.Name = "bxPlacaSeleccionada"
        Me.bxPlacaSeleccionada.Size = New System.Drawing.Size(219, 24)
        Me.bxPlacaSeleccionada.TabIndex = 3
        '
        'lblPlaca
        '
        Me.lblPlaca.AutoSize = True
        Me.lblPlaca.Font = New System.Drawing.Font("Arial", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPlaca.Location = New System.Drawing.Point(13, 33)
        Me.lblPlaca.Name = "lblPlaca"
        Me.lblPlaca.Size = New System.Drawing.Size(63, 18)
        Me.lblPlaca.TabIndex = 4
        Me.lblPlaca.Text = "lblPlaca"
        '
        'lblDescripcion
        '
        Me.lblDescripcion.AutoSize = True
        Me.lblDescripcion.Location = New System.Drawing.Point(15, 53)
        Me.lblDescripcion.Name = "lblDescripcion"
        Me.lblDescripcion.Size = New System.Drawing.Size(73, 13)
        Me.lblDescripcion.TabIndex = 5
        Me.lblDescripcion.Text = "lblDescripcion"
        '
        'layoutParametros
        '
        Me.layoutParametros.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.layoutParametros.AutoScroll = True
        Me.layoutParametros.BackColor = System.Drawing.Color.WhiteSmoke
        Me.layoutParametros.ColumnCount = 1
        Me.layoutParametros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.layoutParametros.Location = New System.Drawing.Point(18, 95)
        Me.layoutParametros.Margin = New System.Windows.Forms.Padding(0)
        Me.layoutParametros.Name = "layoutParametros"
        Me.layoutParametros.RowCount = 1
        Me.layoutParametros.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.layoutParametros.Size = New System.Drawing.Size(447, 387)
        Me.layoutParametros.TabIndex = 6
        '
        'bxPuerto
        '
        Me.bxPuerto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.bxPuerto.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.bxPuerto.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bxPuerto.FormattingEnabled = True
        Me.bxPuerto.Location = New System.Drawing.Point(624, 123)
        Me.bxPuerto.Name = "bxPuerto"
        Me.bxPuerto.Size = New System.Drawing.Size(146, 24)
        Me.bxPuerto.TabIndex = 14
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(572, 126)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(46, 15)
        Me.Label4.TabIndex = 15
        Me.Label4.Text = "Puerto:"
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(61, 4)
        '
        'MenuStrip1
        '
        Me.MenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ArchivoToolStripMenuItem})
        Me.MenuStrip1.Location = New System.Drawing.Point(0, 0)
        Me.MenuStrip1.Name = "MenuStrip1"
        Me.MenuStrip1.Size = New System.Drawing.Size(784, 24)
        Me.MenuStrip1.TabIndex = 17
        Me.MenuStrip1.Text = "MenuStrip1"
        '
        'ArchivoToolStripMenuItem
        '
        Me.ArchivoToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.AcercaDeToolStripMenuItem, Me.ToolStripSeparator1, Me.SalirToolStripMenuItem})
        Me.ArchivoToolStripMenuItem.Name = "ArchivoToolStripMenuItem"
        Me.ArchivoToolStripMenuItem.Size = New System.Drawing.Size(60, 20)
        Me.ArchivoToolStripMenuItem.Text = "Archivo"
        '
        'AcercaDeToolStripMenuItem
        '
        Me.AcercaDeToolStripMenuItem.Name = "AcercaDeToolStripMenuItem"
        Me.AcercaDeToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.AcercaDeToolStripMenuItem.Text = "Acerca de..."
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(132, 6)
        '
        'SalirToolStripMenuItem
        '
        Me.SalirToolStripMenuItem.Name = "SalirToolStripMenuItem"
        Me.SalirToolStripMenuItem.Size = New System.Drawing.Size(135, 22)
        Me.SalirToolStripMenuItem.Text = "Salir"
        '
        'btnMonitor
        '
        Me.btnMonitor.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnMonitor.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnMonitor.Image = My.Resources.Resources.action_log_icon
        Me.btnMonitor.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnMonitor.Location = New System.Drawing.Point(479, 319)
        Me.btnMonitor.Name = "btnMonitor"
        Me.btnMonitor.Size = New System.Drawing.Size(168, 38)
        Me.btnMonitor.TabIndex = 19
        Me.btnMonitor.Text = "Monitor"
        Me.btnMonitor.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnMonitor.UseVisualStyleBackColor = True
        '
        'btnDetectaExpancion
        '
        Me.btnDetectaExpancion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnDetectaExpancion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDetectaExpancion.Image = My.Resources.Resources.magnifier
        Me.btnDetectaExpancion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnDetectaExpancion.Location = New System.Drawing.Point(479, 165)
        Me.btnDetectaExpancion.Name = "btnDetectaExpancion"
        Me.btnDetectaExpancion.Size = New System.Drawing.Size(168, 38)
        Me.btnDetectaExpancion.TabIndex = 18
        Me.btnDetectaExpancion.Text = "Detectar Expansión"
        Me.btnDetectaExpancion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnDetectaExpancion.UseVisualStyleBackColor = True
        '
        'btnLeerConfiguracion
        '
        Me.btnLeerConfiguracion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnLeerConfiguracion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnLeerConfiguracion.Image = My.Resources.Resources.arrow_left
        Me.btnLeerConfiguracion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnLeerConfiguracion.Location = New System.Drawing.Point(479, 219)
        Me.btnLeerConfiguracion.Name = "btnLeerConfiguracion"
        Me.btnLeerConfiguracion.Size = New System.Drawing.Size(168, 38)
        Me.btnLeerConfiguracion.TabIndex = 12
        Me.btnLeerConfiguracion.Text = "Leer Expansión"
        Me.btnLeerConfiguracion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnLeerConfiguracion.UseVisualStyleBackColor = True
        '
        'btnGuardar
        '
        Me.btnGuardar.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnGuardar.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGuardar.Image = My.Resources.Resources.bullet_disk_icon
        Me.btnGuardar.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnGuardar.Location = New System.Drawing.Point(479, 425)
        Me.btnGuardar.Name = "btnGuardar"
        Me.btnGuardar.Size = New System.Drawing.Size(101, 38)
        Me.btnGuardar.TabIndex = 11
        Me.btnGuardar.Text = "Guardar"
        Me.btnGuardar.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnGuardar.UseVisualStyleBackColor = True
        '
        'btnAbrir
        '
        Me.btnAbrir.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnAbrir.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAbrir.Image = My.Resources.Resources.folder_icon
        Me.btnAbrir.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnAbrir.Location = New System.Drawing.Point(479, 381)
        Me.btnAbrir.Name = "btnAbrir"
        Me.btnAbrir.Padding = New System.Windows.Forms.Padding(5, 0, 0, 0)
        Me.btnAbrir.Size = New System.Drawing.Size(101, 38)
        Me.btnAbrir.TabIndex = 10
        Me.btnAbrir.Text = "Abrir"
        Me.btnAbrir.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnAbrir.UseVisualStyleBackColor = True
        '
        'btnConfigurarPlaca
        '
        Me.btnConfigurarPlaca.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnConfigurarPlaca.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnConfigurarPlaca.Image = My.Resources.Resources.arrow_right1
        Me.btnConfigurarPlaca.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnConfigurarPlaca.Location = New System.Drawing.Point(479, 265)
        Me.btnConfigurarPlaca.Name = "btnConfigurarPlaca"
        Me.btnConfigurarPlaca.Size = New System.Drawing.Size(168, 38)
        Me.btnConfigurarPlaca.TabIndex = 9
        Me.btnConfigurarPlaca.Text = "Escribir Expansión"
        Me.btnConfigurarPlaca.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnConfigurarPlaca.UseVisualStyleBackColor = True
        '
        'btnBuscarExpansion
        '
        Me.btnBuscarExpansion.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        Me.btnBuscarExpansion.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBuscarExpansion.Image = My.Resources.Resources.magnifier
        Me.btnBuscarExpansion.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.btnBuscarExpansion.Location = New System.Drawing.Point(624, 425)
        Me.btnBuscarExpansion.Name = "btnBuscarExpansion"
        Me.btnBuscarExpansion.Size = New System.Drawing.Size(146, 38)
        Me.btnBuscarExpansion.TabIndex = 20
        Me.btnBuscarExpansion.Text = "Buscar Expansión (Modo RUN)"
        Me.btnBuscarExpansion.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnBuscarExpansion.UseVisualStyleBackColor = True
        '
        'MainForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(784, 491)
        Me.Controls.Add(Me.btnBuscarExpansion)
        Me.Controls.Add(Me.btnMonitor)
        Me.Controls.Add(Me.btnDetectaExpancion)
        Me.Controls.Add(Me.MenuStrip1)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.bxPuerto)
        Me.Controls.Add(Me.btnLeerConfiguracion)
        Me.Controls.Add(Me.btnGuardar)
        Me.Controls.Add(Me.btnAbrir)
        Me.Controls.Add(Me.btnConfigurarPlaca)
        Me.Controls.Add(Me.layoutParametros)
        Me.Controls.Add(Me.lblDescripcion)
        Me.Controls.Add(Me.lblPlaca)
        Me.Controls.Add(Me.bxPlacaSeleccionada)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MainMenuStrip = Me.MenuStrip1
        Me.MaximizeBox = False
        Me.Name = "MainForm"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Expan Setup"
        Me.MenuStrip1.ResumeLayout(False)
        Me.MenuStrip1.PerformLayout()
        CType(Me.BindingSource1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents BindingSource1 As System.Windows.Forms.BindingSource
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents bxPlacaSeleccionada As System.Windows.Forms.ComboBox
    Friend WithEvents lblPlaca As System.Windows.Forms.Label
    Friend WithEvents lblDescripcion As System.Windows.Forms.Label
    Friend WithEvents layoutParametros As System.Windows.Forms.TableLayoutPanel
    Friend WithEvents btnConfigurarPlaca As System.Windows.Forms.Button
    Friend WithEvents btnAbrir As System.Windows.Forms.Button
    Friend WithEvents btnGuardar As System.Windows.Forms.Button
    Friend WithEvents btnLeerConfiguracion As System.Windows.Forms.Button
    Friend WithEvents bxPuerto As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuStrip1 As System.Windows.Forms.MenuStrip
    Friend WithEvents ArchivoToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AcercaDeToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SalirToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnDetectaExpancion As System.Windows.Forms.Button
    Friend WithEvents btnMonitor As System.Windows.Forms.Button
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnBuscarExpansion As System.Windows.Forms.Button

End Class
