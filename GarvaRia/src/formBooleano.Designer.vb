<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class formBooleano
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
        Me.comboComponent = New System.Windows.Forms.ComboBox()
        Me.etiqueta = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'comboComponent
        '
        Me.comboComponent.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.comboComponent.FormattingEnabled = True
        Me.comboComponent.Location = New System.Drawing.Point(249, 3)
        Me.comboComponent.Name = "comboComponent"
        Me.comboComponent.Size = New System.Drawing.Size(135, 21)
        Me.comboComponent.TabIndex = 3
        '
        'etiqueta
        '
        Me.etiqueta.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.etiqueta.AutoSize = True
        Me.etiqueta.Location = New System.Drawing.Point(3, 6)
        Me.etiqueta.Name = "etiqueta"
        Me.etiqueta.Size = New System.Drawing.Size(39, 13)
        Me.etiqueta.TabIndex = 2
        Me.etiqueta.Text = "Label1"
        '
        'formBooleano
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.comboComponent)
        Me.Controls.Add(Me.etiqueta)
        Me.Margin = New System.Windows.Forms.Padding(0)
        Me.Name = "formBooleano"
        Me.Size = New System.Drawing.Size(387, 27)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents comboComponent As System.Windows.Forms.ComboBox
    Friend WithEvents etiqueta As System.Windows.Forms.Label

End Class
