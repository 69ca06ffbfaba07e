' Stand-in for Microsoft.VisualBasic.PowerPacks, which is not to be had here: only the shapes that
' Form1 uses. The container paints its visible shapes, the first shape in Shapes on top.

Namespace Microsoft.VisualBasic.PowerPacks

    Public Enum FillStyle
        Transparent
        Solid
    End Enum

    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Property Shapes As ShapeCollection

        Public Sub New()
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.OptimizedDoubleBuffer Or
                     ControlStyles.AllPaintingInWmPaint Or ControlStyles.UserPaint, True)
            BackColor = Color.Transparent
            Shapes = New ShapeCollection(Me)
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For i As Integer = Shapes.Count - 1 To 0 Step -1
                If Shapes(i).Visible Then Shapes(i).Draw(e.Graphics)
            Next
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits Collection(Of Shape)

        Private ReadOnly owner As ShapeContainer

        Friend Sub New(ByVal owner As ShapeContainer)
            Me.owner = owner
        End Sub

        Public Sub AddRange(ByVal shapes As Shape())
            For Each s As Shape In shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
            item.Parent = owner
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub
    End Class

    Public MustInherit Class Shape
        Private shown As Boolean = True

        Public Property Name As String
        Public Property BorderStyle As DashStyle = DashStyle.Solid
        Public Property BorderWidth As Integer = 1
        Public Property Parent As ShapeContainer

        Public Property Visible As Boolean
            Get
                Return shown
            End Get
            Set(ByVal value As Boolean)
                shown = value
                Repaint()
            End Set
        End Property

        Protected Sub Repaint()
            If Parent IsNot Nothing Then Parent.Invalidate()
        End Sub

        Protected Function BorderPen() As Pen
            ' The pen colour is fixed at SystemColors.WindowText in this stub, whereas PowerPacks
            ' shapes take it from a BorderColor property, which this stub does not have.
            Return New Pen(SystemColors.WindowText, BorderWidth) With {.DashStyle = BorderStyle}
        End Function

        Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    Public Class LineShape
        Inherits Shape

        Public Property X1 As Integer
        Public Property Y1 As Integer
        Public Property X2 As Integer
        Public Property Y2 As Integer

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Using p As Pen = BorderPen()
                g.DrawLine(p, X1, Y1, X2, Y2)
            End Using
        End Sub
    End Class

    Public Class RectangleShape
        Inherits Shape

        Private place As Point
        Private extent As Size

        Public Property FillColor As Color = Color.Transparent
        ''' <summary>
        ''' Draw never uses FillGradientColor here, and there is no FillGradientStyle, so this stub
        ''' paints no gradient where PowerPacks can blend from FillColor to this colour.
        ''' </summary>
        Public Property FillGradientColor As Color
        Public Property FillStyle As FillStyle = FillStyle.Transparent

        Public Property Location As Point
            Get
                Return place
            End Get
            Set(ByVal value As Point)
                place = value
                Repaint()
            End Set
        End Property

        Public Property Size As Size
            Get
                Return extent
            End Get
            Set(ByVal value As Size)
                extent = value
                Repaint()
            End Set
        End Property

        Friend Overrides Sub Draw(ByVal g As Graphics)
            Dim bounds As New Rectangle(place, extent)
            If FillStyle = FillStyle.Solid Then
                Using b As New SolidBrush(FillColor)
                    g.FillRectangle(b, bounds)
                End Using
            End If
            Using p As Pen = BorderPen()
                g.DrawRectangle(p, bounds)
            End Using
        End Sub
    End Class
End Namespace
