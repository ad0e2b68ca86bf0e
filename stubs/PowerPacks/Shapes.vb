' Stand-in for the VB PowerPacks shapes: a ShapeContainer that draws the outlines of its
' RectangleShapes. Only the members that the add-in's designers use.
Imports System.Drawing
Imports System.Windows.Forms

Namespace Microsoft.VisualBasic.PowerPacks
    Public MustInherit Class Shape
        Public Property Name As String
        Public Property Location As Point
        Public Property Size As Size
        Public Property BorderStyle As Drawing2D.DashStyle = Drawing2D.DashStyle.Solid
        Friend MustOverride Sub Zeichnen(ByVal g As Graphics)
    End Class

    Public Class RectangleShape
        Inherits Shape
        Friend Overrides Sub Zeichnen(ByVal g As Graphics)
            Using stift As New Pen(Color.Black)
                stift.DashStyle = BorderStyle
                ' Draws only a black outline in the chosen dash style, whereas the PowerPacks
                ' RectangleShape also applies its border color, border width and fill settings.
                g.DrawRectangle(stift, New Rectangle(Location, Size))
            End Using
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)
        Public Sub AddRange(ByVal shapes As Shape())
            For Each s In shapes
                Add(s)
            Next
        End Sub
    End Class

    Public Class ShapeContainer
        Inherits Control
        Public ReadOnly Property Shapes As New ShapeCollection

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s In Shapes
                s.Zeichnen(e.Graphics)
            Next
        End Sub
    End Class
End Namespace
