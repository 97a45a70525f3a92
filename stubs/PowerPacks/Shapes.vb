' Stands in for the line-and-shape controls of Microsoft.VisualBasic.PowerPacks (ShapeContainer,
' Shape, SimpleShape, RectangleShape, OvalShape and their style enums): shapes drawn on the surface
' of the control that holds their ShapeContainer.

Imports System.Drawing
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

''' <summary>
''' Shapes are kept in a ShapeContainer's collection, which sets each shape's Parent; setters then
''' invalidate the area a shape covers on the container's parent, and the parent's Paint handler
''' draws each visible shape offset by the container's Location.
''' </summary>
Public Enum BackStyle
    Transparent = 0
    Opaque = 1
End Enum

''' <summary>
''' PowerPacks' FillStyle also has hatch patterns, which this stub lacks.
''' </summary>
Public Enum FillStyle
    Solid = 0
    Transparent = 1
End Enum

''' <summary>
''' PowerPacks also has Central, which this stub lacks.
''' </summary>
Public Enum FillGradientStyle
    None = 0
    Horizontal = 1
    Vertical = 2
End Enum

''' <summary>
''' Holds shapes and draws them on its parent's surface, behind the parent's other controls. The
''' container itself never shows a window; its Location offsets the shapes within the parent.
''' </summary>
Public Class ShapeContainer
    Inherits Control

    Private ReadOnly m_oShapes As New ShapeCollection(Me)
    Private m_oPaintedParent As Control

    Public ReadOnly Property Shapes() As ShapeCollection
        Get
            Return m_oShapes
        End Get
    End Property

    Public Sub New()
        Visible = False
    End Sub

    ''' <summary>
    ''' The PowerPacks ShapeContainer is itself a visible control that paints the shapes; this stub
    ''' keeps its window hidden whatever Visible is set to.
    ''' </summary>
    Protected Overrides Sub SetVisibleCore(ByVal value As Boolean)
        MyBase.SetVisibleCore(False)
    End Sub

    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If m_oPaintedParent IsNot Nothing Then RemoveHandler m_oPaintedParent.Paint, AddressOf PaintParent
        m_oPaintedParent = Parent
        If m_oPaintedParent IsNot Nothing Then AddHandler m_oPaintedParent.Paint, AddressOf PaintParent
        MyBase.OnParentChanged(e)
    End Sub

    Private Sub PaintParent(ByVal sender As Object, ByVal e As PaintEventArgs)
        For Each oShape As Shape In m_oShapes
            If oShape.Visible Then oShape.Draw(e.Graphics, Location)
        Next
    End Sub

    ''' <summary>Redraws the part of the parent a shape covers.</summary>
    Friend Sub InvalidateShape(ByVal oShape As Shape)
        If m_oPaintedParent Is Nothing Then Exit Sub
        Dim rect As Rectangle = oShape.Bounds
        rect.Offset(Location)
        rect.Inflate(1, 1)
        m_oPaintedParent.Invalidate(rect)
    End Sub
End Class

''' <summary>The shapes of one ShapeContainer.</summary>
Public Class ShapeCollection
    Inherits System.Collections.ObjectModel.Collection(Of Shape)

    Private ReadOnly m_oOwner As ShapeContainer

    Friend Sub New(ByVal oOwner As ShapeContainer)
        m_oOwner = oOwner
    End Sub

    Public Sub AddRange(ByVal aShapes() As Shape)
        For Each oShape As Shape In aShapes
            Add(oShape)
        Next
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As Shape)
        MyBase.InsertItem(index, item)
        item.Parent = m_oOwner
        item.Invalidate()
    End Sub
End Class

''' <summary>A shape: name, visibility and border.</summary>
Public MustInherit Class Shape
    Inherits System.ComponentModel.Component

    Private m_bVisible As Boolean = True
    Private m_clrBorder As Color = SystemColors.WindowText
    Private m_eBorderStyle As DashStyle = DashStyle.Solid

    Public Property Name As String = ""
    Public Property SelectionColor As Color = SystemColors.Highlight
    Public Property Parent As ShapeContainer

    Public Property Visible() As Boolean
        Get
            Return m_bVisible
        End Get
        Set(ByVal bValue As Boolean)
            m_bVisible = bValue
            Invalidate()
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return m_clrBorder
        End Get
        Set(ByVal clrValue As Color)
            m_clrBorder = clrValue
            Invalidate()
        End Set
    End Property

    ''' <summary>The border's line style; Custom draws no border.</summary>
    Public Property BorderStyle() As DashStyle
        Get
            Return m_eBorderStyle
        End Get
        Set(ByVal eValue As DashStyle)
            m_eBorderStyle = eValue
            Invalidate()
        End Set
    End Property

    ''' <summary>The area the shape covers within its container.</summary>
    Public MustOverride ReadOnly Property Bounds() As Rectangle

    ''' <summary>Draws the shape, its container being at ptOffset in the surface drawn on.</summary>
    Friend MustOverride Sub Draw(ByVal g As Graphics, ByVal ptOffset As Point)

    Friend Sub Invalidate()
        If Parent IsNot Nothing Then Parent.InvalidateShape(Me)
    End Sub
End Class

''' <summary>
''' A shape with a position, size and inside: the back colour shows when BackStyle is Opaque, the
''' fill colour (or a gradient to FillGradientColor) over it when FillStyle is Solid.
''' </summary>
Public MustInherit Class SimpleShape
    Inherits Shape

    Private m_clrBack As Color = SystemColors.Control
    Private m_ptLocation As Point
    Private m_sz As New Size(75, 23)

    ''' <summary>
    ''' These five are plain fields in this stub, so setting them repaints nothing until the parent
    ''' next paints, whereas PowerPacks shapes repaint on such changes.
    ''' </summary>
    Public Property BackStyle As BackStyle = BackStyle.Transparent
    Public Property FillColor As Color = Color.Black
    Public Property FillGradientColor As Color = Color.LightGray
    Public Property FillGradientStyle As FillGradientStyle = FillGradientStyle.None
    Public Property FillStyle As FillStyle = FillStyle.Transparent

    Public Property BackColor() As Color
        Get
            Return m_clrBack
        End Get
        Set(ByVal clrValue As Color)
            m_clrBack = clrValue
            Invalidate()
        End Set
    End Property

    Public Property Location() As Point
        Get
            Return m_ptLocation
        End Get
        Set(ByVal ptValue As Point)
            Invalidate()
            m_ptLocation = ptValue
            Invalidate()
        End Set
    End Property

    Public Property Size() As Size
        Get
            Return m_sz
        End Get
        Set(ByVal szValue As Size)
            Invalidate()
            m_sz = szValue
            Invalidate()
        End Set
    End Property

    Public Overrides ReadOnly Property Bounds() As Rectangle
        Get
            Return New Rectangle(m_ptLocation, m_sz)
        End Get
    End Property

    Friend Overrides Sub Draw(ByVal g As Graphics, ByVal ptOffset As Point)
        Dim rect As Rectangle = Bounds
        rect.Offset(ptOffset)
        If BackStyle = BackStyle.Opaque Then
            Using oBrush As New SolidBrush(BackColor)
                FillOutline(g, oBrush, rect)
            End Using
        End If
        If FillStyle = FillStyle.Solid Then
            Using oBrush As Brush = FillBrush(rect)
                FillOutline(g, oBrush, rect)
            End Using
        End If
        If BorderStyle <> DashStyle.Custom Then
            Using oPen As New Pen(BorderColor)
                oPen.DashStyle = BorderStyle
                DrawOutline(g, oPen, New Rectangle(rect.X, rect.Y, rect.Width - 1, rect.Height - 1))
            End Using
        End If
    End Sub

    Private Function FillBrush(ByVal rect As Rectangle) As Brush
        If FillGradientStyle = FillGradientStyle.None OrElse rect.Width <= 0 OrElse rect.Height <= 0 Then
            Return New SolidBrush(FillColor)
        End If
        Dim eMode As LinearGradientMode = If(FillGradientStyle = FillGradientStyle.Horizontal, LinearGradientMode.Horizontal, LinearGradientMode.Vertical)
        Return New LinearGradientBrush(rect, FillColor, FillGradientColor, eMode)
    End Function

    Protected MustOverride Sub FillOutline(ByVal g As Graphics, ByVal oBrush As Brush, ByVal rect As Rectangle)
    Protected MustOverride Sub DrawOutline(ByVal g As Graphics, ByVal oPen As Pen, ByVal rect As Rectangle)
End Class

''' <summary>A rectangle.</summary>
Public Class RectangleShape
    Inherits SimpleShape

    Protected Overrides Sub FillOutline(ByVal g As Graphics, ByVal oBrush As Brush, ByVal rect As Rectangle)
        g.FillRectangle(oBrush, rect)
    End Sub

    Protected Overrides Sub DrawOutline(ByVal g As Graphics, ByVal oPen As Pen, ByVal rect As Rectangle)
        g.DrawRectangle(oPen, rect)
    End Sub
End Class

''' <summary>An ellipse filling its bounds.</summary>
Public Class OvalShape
    Inherits SimpleShape

    Protected Overrides Sub FillOutline(ByVal g As Graphics, ByVal oBrush As Brush, ByVal rect As Rectangle)
        g.FillEllipse(oBrush, rect)
    End Sub

    Protected Overrides Sub DrawOutline(ByVal g As Graphics, ByVal oPen As Pen, ByVal rect As Rectangle)
        g.DrawEllipse(oPen, rect)
    End Sub
End Class
