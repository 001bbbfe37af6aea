<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class entradaComboCondicional
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.txtValor = New System.Windows.Forms.TextBox()
        Me.lblTitulo = New System.Windows.Forms.Label()
        Me.LayoutSubParametros = New System.Windows.Forms.TableLayoutPanel()
        Me.SuspendLayout()
        '
        'txtValor
        '
        Me.txtValor.Location = New System.Drawing.Point(215, 3)
        Me.txtValor.Name = "txtValor"
        Me.txtValor.ReadOnly = True
        Me.txtValor.Size = New System.Drawing.Size(144, 20)
        Me.txtValor.TabIndex = 7
        '
        'lblTitulo
        '
        Me.lblTitulo.AutoSize = True
        Me.lblTitulo.Location = New System.Drawing.Point(4, 6)
        Me.lblTitulo.Name = "lblTitulo"
        Me.lblTitulo.Size = New System.Drawing.Size(43, 13)
        Me.lblTitulo.TabIndex = 6
        Me.lblTitulo.Text = "lblTitulo"
        '
        'LayoutSubParametros
        '
        Me.LayoutSubParametros.AutoSize = True
        Me.LayoutSubParametros.ColumnCount = 1
        Me.LayoutSubParametros.ColumnStyles.Add(New System.Windows.Forms.ColumnStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutSubParametros.Location = New System.Drawing.Point(0, 29)
        Me.LayoutSubParametros.Margin = New System.Windows.Forms.Padding(0)
        Me.LayoutSubParametros.Name = "LayoutSubParametros"
        Me.LayoutSubParametros.RowCount = 1
        Me.LayoutSubParametros.RowStyles.Add(New System.Windows.Forms.RowStyle(System.Windows.Forms.SizeType.Percent, 50.0!))
        Me.LayoutSubParametros.Size = New System.Drawing.Size(323, 0)
        Me.LayoutSubParametros.TabIndex = 8
        '
        'entradaComboCondicional
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.Controls.Add(Me.LayoutSubParametros)
        Me.Controls.Add(Me.txtValor)
        Me.Controls.Add(Me.lblTitulo)
        Me.Name = "entradaComboCondicional"
        Me.Size = New System.Drawing.Size(365, 29)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents txtValor As System.Windows.Forms.TextBox
    Friend WithEvents lblTitulo As System.Windows.Forms.Label
    Friend WithEvents LayoutSubParametros As System.Windows.Forms.TableLayoutPanel

End Class
