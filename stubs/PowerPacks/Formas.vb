' Sustituto de Visual Basic PowerPacks, que no se puede obtener aquí: solo las formas que usan los
' diseñadores y frmNdG (ShapeContainer, Shape, LineShape, RectangleShape) y Printing.PrintForm.

''' <summary>
''' Contenedor de formas. No ocupa sitio: dibuja sus formas sobre el control padre, por debajo de
''' los demás controles, desplazadas a su posición.
''' </summary>
Public Class ShapeContainer
    Inherits Control
    Private ReadOnly _formas As New ShapeCollection(Me)
    Private padreActual As Control

    Public ReadOnly Property Shapes() As ShapeCollection
        Get
            Return _formas
        End Get
    End Property

    Protected Overrides Sub SetBoundsCore(ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal specified As BoundsSpecified)
        ' The requested size is ignored and the container always stays 0×0, whereas the PowerPacks
        ' ShapeContainer keeps the size it is given.
        MyBase.SetBoundsCore(x, y, 0, 0, specified)
    End Sub

    Protected Overrides Sub OnParentChanged(ByVal e As EventArgs)
        If padreActual IsNot Nothing Then
            RemoveHandler padreActual.Paint, AddressOf PintarFormas
            padreActual.Invalidate()
        End If
        padreActual = Parent
        If padreActual IsNot Nothing Then
            AddHandler padreActual.Paint, AddressOf PintarFormas
            padreActual.Invalidate()
        End If
        MyBase.OnParentChanged(e)
    End Sub

    ''' <summary>
    ''' Shapes are drawn in the parent's Paint event, offset by the container's position, so in this
    ''' stub they appear under the parent's other controls.
    ''' </summary>
    Private Sub PintarFormas(ByVal sender As Object, ByVal e As PaintEventArgs)
        For Each forma As Shape In _formas
            If forma.Visible Then forma.Dibujar(e.Graphics, Left, Top)
        Next
    End Sub

    Friend Sub Refrescar()
        If padreActual IsNot Nothing Then padreActual.Invalidate()
    End Sub
End Class

Public Class ShapeCollection
    Inherits System.Collections.ObjectModel.Collection(Of Shape)
    Private ReadOnly contenedor As ShapeContainer

    Friend Sub New(ByVal contenedor As ShapeContainer)
        Me.contenedor = contenedor
    End Sub

    Public Sub AddRange(ByVal formas As Shape())
        For Each forma As Shape In formas
            forma.Parent = contenedor
        Next
    End Sub
End Class

Public MustInherit Class Shape
    Private _padre As ShapeContainer
    Private _visible As Boolean = True
    Private _color As Color = SystemColors.WindowText
    Private _ancho As Integer = 1
    Public Property Name As String

    Public Property Parent() As ShapeContainer
        Get
            Return _padre
        End Get
        Set(ByVal value As ShapeContainer)
            If _padre IsNot Nothing Then _padre.Shapes.Remove(Me) : _padre.Refrescar()
            _padre = value
            If _padre IsNot Nothing Then _padre.Shapes.Add(Me)
            Refrescar()
        End Set
    End Property

    Public Property Visible() As Boolean
        Get
            Return _visible
        End Get
        Set(ByVal value As Boolean)
            _visible = value
            Refrescar()
        End Set
    End Property

    Public Property BorderColor() As Color
        Get
            Return _color
        End Get
        Set(ByVal value As Color)
            _color = value
            Refrescar()
        End Set
    End Property

    Public Property BorderWidth() As Integer
        Get
            Return _ancho
        End Get
        Set(ByVal value As Integer)
            _ancho = value
            Refrescar()
        End Set
    End Property

    Friend MustOverride Sub Dibujar(ByVal g As Graphics, ByVal dx As Integer, ByVal dy As Integer)

    Protected Sub Refrescar()
        If _padre IsNot Nothing Then _padre.Refrescar()
    End Sub
End Class

Public Class LineShape
    Inherits Shape
    Private inicio, fin As Point

    Public Property X1() As Integer
        Get
            Return inicio.X
        End Get
        Set(ByVal value As Integer)
            StartPoint = New Point(value, inicio.Y)
        End Set
    End Property

    Public Property Y1() As Integer
        Get
            Return inicio.Y
        End Get
        Set(ByVal value As Integer)
            StartPoint = New Point(inicio.X, value)
        End Set
    End Property

    Public Property X2() As Integer
        Get
            Return fin.X
        End Get
        Set(ByVal value As Integer)
            EndPoint = New Point(value, fin.Y)
        End Set
    End Property

    Public Property Y2() As Integer
        Get
            Return fin.Y
        End Get
        Set(ByVal value As Integer)
            EndPoint = New Point(fin.X, value)
        End Set
    End Property

    Public Property StartPoint() As Point
        Get
            Return inicio
        End Get
        Set(ByVal value As Point)
            inicio = value
            Refrescar()
        End Set
    End Property

    Public Property EndPoint() As Point
        Get
            Return fin
        End Get
        Set(ByVal value As Point)
            fin = value
            Refrescar()
        End Set
    End Property

    Friend Overrides Sub Dibujar(ByVal g As Graphics, ByVal dx As Integer, ByVal dy As Integer)
        Using lapiz As New Pen(BorderColor, BorderWidth)
            g.DrawLine(lapiz, inicio.X + dx, inicio.Y + dy, fin.X + dx, fin.Y + dy)
        End Using
    End Sub
End Class

Public Class RectangleShape
    Inherits Shape
    Private _posicion As Point
    Private _tamano As Size

    Public Property Location() As Point
        Get
            Return _posicion
        End Get
        Set(ByVal value As Point)
            _posicion = value
            Refrescar()
        End Set
    End Property

    Public Property Size() As Size
        Get
            Return _tamano
        End Get
        Set(ByVal value As Size)
            _tamano = value
            Refrescar()
        End Set
    End Property

    Friend Overrides Sub Dibujar(ByVal g As Graphics, ByVal dx As Integer, ByVal dy As Integer)
        Using lapiz As New Pen(BorderColor, BorderWidth)
            g.DrawRectangle(lapiz, _posicion.X + dx, _posicion.Y + dy, _tamano.Width, _tamano.Height)
        End Using
    End Sub
End Class
