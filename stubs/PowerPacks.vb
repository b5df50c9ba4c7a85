' Stand-in for Microsoft.VisualBasic.PowerPacks, which is not to be had here: the shape container and
' rectangle shape that the form's designer builds, each rectangle drawn as a border in its colour.
Imports System.Collections.Generic
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Public Property Name As String
        Friend MustOverride Sub Paint(ByVal g As Graphics)
    End Class

    Public Class RectangleShape
        Inherits Shape
        Public Property BorderColor As Color = SystemColors.WindowText
        Public Property Location As Point
        Public Property Size As Size

        Friend Overrides Sub Paint(ByVal g As Graphics)
            Using borderPen As New Pen(BorderColor)
                g.DrawRectangle(borderPen, New Rectangle(Location, Size))
            End Using
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits Control
        Public ReadOnly Property Shapes As New List(Of Shape)

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each item As Shape In Shapes
                item.Paint(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
