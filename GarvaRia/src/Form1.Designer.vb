Namespace ExpanSetupBuscaPlacas

    <Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
    Partial Class Form1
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
            Me.Label1 = New System.Windows.Forms.Label()
            Me.bxPuerto = New System.Windows.Forms.ComboBox()
            Me.Label2 = New System.Windows.Forms.Label()
            Me.bxVelocidad = New System.Windows.Forms.ComboBox()
            Me.btnBuscar = New System.Windows.Forms.Button()
            Me.lstPlacas = New System.Windows.Forms.ListBox()
            Me.SuspendLayout()
            '
            'Label1
            '
            Me.Label1.AutoSize = True
            Me.Label1.Location = New System.Drawing.Point(12, 9)
            Me.Label1.Name = "Label1"
            Me.Label1.Size = New System.Drawing.Size(38, 13)
            Me.Label1.TabIndex = 0
            Me.Label1.Text = "Puerto"
            '
            'bxPuerto
            '
            Me.bxPuerto.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.bxPuerto.FormattingEnabled = True
            Me.bxPuerto.Location = New System.Drawing.Point(12, 25)
            Me.bxPuerto.Name = "bxPuerto"
            Me.bxPuerto.Size = New System.Drawing.Size(120, 21)
            Me.bxPuerto.TabIndex = 1
            '
            'Label2
            '
            Me.Label2.AutoSize = True
            Me.Label2.Location = New System.Drawing.Point(138, 9)
            Me.Label2.Name = "Label2"
            Me.Label2.Size = New System.Drawing.Size(54, 13)
            Me.Label2.TabIndex = 2
            Me.Label2.Text = "Velocidad"
            '
            'bxVelocidad
            '
            Me.bxVelocidad.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
            Me.bxVelocidad.FormattingEnabled = True
            Me.bxVelocidad.Items.AddRange(New Object() {"1200", "2400", "4800", "9600", "19200", "38400", "56000", "115200", "128000", "256000"})
            Me.bxVelocidad.Location = New System.Drawing.Point(138, 25)
            Me.bxVelocidad.Name = "bxVelocidad"
            Me.bxVelocidad.Size = New System.Drawing.Size(120, 21)
            Me.bxVelocidad.TabIndex = 3
            '
            'btnBuscar
            '
            Me.btnBuscar.Location = New System.Drawing.Point(264, 23)
            Me.btnBuscar.Name = "btnBuscar"
            Me.btnBuscar.Size = New System.Drawing.Size(100, 25)
            Me.btnBuscar.TabIndex = 4
            Me.btnBuscar.Text = "Buscar"
            Me.btnBuscar.UseVisualStyleBackColor = True
            '
            'lstPlacas
            '
            Me.lstPlacas.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                Or System.Windows.Forms.AnchorStyles.Left) _
                Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
            Me.lstPlacas.FormattingEnabled = True
            Me.lstPlacas.HorizontalScrollbar = True
            Me.lstPlacas.Location = New System.Drawing.Point(12, 58)
            Me.lstPlacas.Name = "lstPlacas"
            Me.lstPlacas.Size = New System.Drawing.Size(600, 199)
            Me.lstPlacas.TabIndex = 5
            '
            'Form1
            '
            Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
            Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
            Me.ClientSize = New System.Drawing.Size(624, 269)
            Me.Controls.Add(Me.lstPlacas)
            Me.Controls.Add(Me.btnBuscar)
            Me.Controls.Add(Me.bxVelocidad)
            Me.Controls.Add(Me.Label2)
            Me.Controls.Add(Me.bxPuerto)
            Me.Controls.Add(Me.Label1)
            Me.Name = "Form1"
            Me.ShowIcon = False
            Me.ShowInTaskbar = False
            Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
            Me.Text = "Buscar Expansión (Modo RUN)"
            Me.ResumeLayout(False)
            Me.PerformLayout()

        End Sub
        Friend WithEvents Label1 As System.Windows.Forms.Label
        Friend WithEvents bxPuerto As System.Windows.Forms.ComboBox
        Friend WithEvents Label2 As System.Windows.Forms.Label
        Friend WithEvents bxVelocidad As System.Windows.Forms.ComboBox
        Friend WithEvents btnBuscar As System.Windows.Forms.Button
        Friend WithEvents lstPlacas As System.Windows.Forms.ListBox
    End Class

End Namespace
