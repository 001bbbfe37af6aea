' Stand-in for Microsoft.VisualBasic.PowerPacks (not to be had here): only the members the
' Monitor and CurvaValor designers set. A ShapeContainer paints the lines and rectangles it holds.
Imports System.Drawing
Imports System.Windows.Forms

''' <summary>
''' RectangleShape.Anchor is only stored and never applied, so unlike the real PowerPacks shape the
''' rectangle does not follow its container when it resizes.
''' </summary>
Public Enum BackStyle
    Transparent
    Opaque
End Enum

Public MustInherit Class Shape
    Public Property Name As String
    Public Property BorderColor As Color = Color.Black
    Public MustOverride Sub Dibujar(ByVal g As Graphics)
End Class

Public Class LineShape
    Inherits Shape
    Public Property X1 As Integer
    Public Property X2 As Integer
    Public Property Y1 As Integer
    Public Property Y2 As Integer

    Public Overrides Sub Dibujar(ByVal g As Graphics)
        Using p As New Pen(BorderColor)
            g.DrawLine(p, X1, Y1, X2, Y2)
        End Using
    End Sub
End Class

Public Class RectangleShape
    Inherits Shape
    Public Property Anchor As AnchorStyles
    Public Property BackColor As Color = Color.Transparent
    Public Property BackStyle As BackStyle = BackStyle.Transparent
    Public Property Location As Point
    Public Property Size As Size

    Public Overrides Sub Dibujar(ByVal g As Graphics)
        Dim r As New Rectangle(Location, Size)
        If BackStyle = BackStyle.Opaque Then
            Using b As New SolidBrush(BackColor)
                g.FillRectangle(b, r)
            End Using
        End If
        Using p As New Pen(BorderColor)
            g.DrawRectangle(p, r)
        End Using
    End Sub
End Class

Public Class ShapeContainer
    Inherits Control
    Public ReadOnly Property Shapes As New List(Of Shape)

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        MyBase.OnPaint(e)
        For Each s As Shape In Shapes
            s.Dibujar(e.Graphics)
        Next
    End Sub
End Class
