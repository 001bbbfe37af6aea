<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formNumerico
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
        Me.Etiqueta = New System.Windows.Forms.Label()
        Me.bxNumero = New System.Windows.Forms.NumericUpDown()
        CType(Me.bxNumero, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Etiqueta
        '
        Me.Etiqueta.AutoSize = True
        Me.Etiqueta.Location = New System.Drawing.Point(3, 6)
        Me.Etiqueta.Name = "Etiqueta"
        Me.Etiqueta.Size = New System.Drawing.Size(39, 13)
        Me.Etiqueta.TabIndex = 0
        Me.Etiqueta.Text = "Label1"
        '
        'bxNumero
        '
        Me.bxNumero.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.bxNumero.Location = New System.Drawing.Point(249, 3)
        Me.bxNumero.Name = "bxNumero"
        Me.bxNumero.Size = New System.Drawing.Size(135, 20)
        Me.bxNumero.TabIndex = 1
        '
        'formNumerico
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.BackColor = System.Drawing.Color.Transparent
        Me.Controls.Add(Me.bxNumero)
        Me.Controls.Add(Me.Etiqueta)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "formNumerico"
        Me.Size = New System.Drawing.Size(387, 27)
        CType(Me.bxNumero, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents Etiqueta As System.Windows.Forms.Label
    Friend WithEvents bxNumero As System.Windows.Forms.NumericUpDown

End Class
