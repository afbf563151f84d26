' Stand-in for the parts of Microsoft.VisualBasic.PowerPacks that frmAnaIn.designer.vb uses (Shape,
' LineShape, ShapeContainer). The PowerPacks assembly is a separate Windows download; this stand-in
' only draws the lines that the designer sets.
Namespace Global.Microsoft.VisualBasic.PowerPacks

    Public MustInherit Class Shape
        Public Property Name As String
        Public Property BorderColor As Color = SystemColors.WindowText

        Friend MustOverride Sub Zeichnen(ByVal g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape
        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Zeichnen(ByVal g As Graphics)
            Using Stift As New Pen(BorderColor)
                g.DrawLine(Stift, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

    ''' <summary>
    ''' Draws its shapes on its own surface, in the coordinates of the container.
    ''' </summary>
    Public Class ShapeContainer
        Inherits Control
        Public ReadOnly Property Shapes As New List(Of Shape)

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each Form As Shape In Shapes
                Form.Zeichnen(e.Graphics)
            Next
        End Sub
    End Class

End Namespace
