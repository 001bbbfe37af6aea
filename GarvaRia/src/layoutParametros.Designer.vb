<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class layoutParametros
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
        Me.layoutValoresInstantaneos = New System.Windows.Forms.TableLayoutPanel()
        Me.SuspendLayout()
        '
        'layoutValoresInstantaneos
        '
        Me.layoutValoresInstantaneos.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.layoutValoresInstantaneos.AutoScroll = True
        Me.layoutValoresInstantaneos.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.layoutValoresInstantaneos.BackColor = System.Drawing.Color.WhiteSmoke
        Me.layoutValoresInstantaneos.ColumnCount = 1
        Me.layoutValoresInstantaneos.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle())
        Me.layoutValoresInstantaneos.Location = New System.Drawing.Point(0, 3)
        Me.layoutValoresInstantaneos.Margin = New System.Windows.Forms.Padding(0)
        Me.layoutValoresInstantaneos.Name = "layoutValoresInstantaneos"
        Me.layoutValoresInstantaneos.RowCount = 1
        Me.layoutValoresInstantaneos.RowStyles.Add(New System.Windows.Forms.RowStyle())
        Me.layoutValoresInstantaneos.Size = New System.Drawing.Size(419, 413)
        Me.layoutValoresInstantaneos.TabIndex = 32
        '
        'layoutParametros
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.BackColor = System.Drawing.Color.Gray
        Me.Controls.Add(Me.layoutValoresInstantaneos)
        Me.Name = "layoutParametros"
        Me.Size = New System.Drawing.Size(419, 419)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents layoutValoresInstantaneos As System.Windows.Forms.TableLayoutPanel

End Class
