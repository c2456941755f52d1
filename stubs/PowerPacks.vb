' Stand-in for the shapes of Microsoft.VisualBasic.PowerPacks (Visual Basic Power Packs, not to be had
' here), written from IBIS2's calls: a ShapeContainer control that paints its rectangle and oval shapes.

Namespace Microsoft.VisualBasic.PowerPacks

    Public Enum BackStyle
        Transparent = 0
        Opaque = 1
    End Enum

    ''' <summary>Holds and draws its Shapes behind the other controls of its parent.</summary>
    Public Class ShapeContainer
        Inherits Control

        Public ReadOnly Shapes As ShapeCollection

        Public Sub New()
            Shapes = New ShapeCollection(Me)
            SetStyle(ControlStyles.SupportsTransparentBackColor Or ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
            BackColor = Color.Transparent
        End Sub

        Protected Overrides Sub OnCreateControl()
            MyBase.OnCreateControl()
            SendToBack()
        End Sub

        Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
            MyBase.OnPaint(e)
            For Each s As Shape In Shapes
                If s.Visible Then s.Draw(e.Graphics)
            Next
        End Sub
    End Class

    Public Class ShapeCollection
        Inherits System.Collections.ObjectModel.Collection(Of Shape)

        Private ReadOnly Owner As ShapeContainer

        Friend Sub New(ByVal Owner As ShapeContainer)
            Me.Owner = Owner
        End Sub

        Public Sub AddRange(ByVal Shapes As Shape())
            For Each s As Shape In Shapes
                Add(s)
            Next
        End Sub

        Protected Overrides Sub InsertItem(ByVal Index As Integer, ByVal Item As Shape)
            MyBase.InsertItem(Index, Item)
            Item.mParent = Owner
            Owner.Invalidate()
        End Sub
    End Class

    ''' <summary>A shape drawn by its ShapeContainer; each change of look redraws it.</summary>
    Public MustInherit Class Shape
        Friend mParent As ShapeContainer
        Private mBackColor As Color = SystemColors.Control
        Private mBackStyle As BackStyle = BackStyle.Transparent
        Private mLocation As Point
        Private mSize As Size
        Private mVisible As Boolean = True

        Public Property Name As String

        Public ReadOnly Property Parent() As ShapeContainer
            Get
                Return mParent
            End Get
        End Property

        Public Property BackColor() As Color
            Get
                Return mBackColor
            End Get
            Set(ByVal value As Color)
                mBackColor = value
                Changed()
            End Set
        End Property

        Public Property BackStyle() As BackStyle
            Get
                Return mBackStyle
            End Get
            Set(ByVal value As BackStyle)
                mBackStyle = value
                Changed()
            End Set
        End Property

        Public Property Location() As Point
            Get
                Return mLocation
            End Get
            Set(ByVal value As Point)
                mLocation = value
                Changed()
            End Set
        End Property

        Public Property Size() As Size
            Get
                Return mSize
            End Get
            Set(ByVal value As Size)
                mSize = value
                Changed()
            End Set
        End Property

        Public Property Width() As Integer
            Get
                Return mSize.Width
            End Get
            Set(ByVal value As Integer)
                Size = New Size(value, mSize.Height)
            End Set
        End Property

        Public Property Visible() As Boolean
            Get
                Return mVisible
            End Get
            Set(ByVal value As Boolean)
                mVisible = value
                Changed()
            End Set
        End Property

        Protected ReadOnly Property Bounds() As Rectangle
            Get
                Return New Rectangle(mLocation, mSize)
            End Get
        End Property

        Private Sub Changed()
            If mParent IsNot Nothing Then mParent.Invalidate()
        End Sub

        Friend MustOverride Sub Draw(ByVal g As Graphics)
    End Class

    Public Class RectangleShape
        Inherits Shape

        Friend Overrides Sub Draw(ByVal g As Graphics)
            If BackStyle = BackStyle.Opaque Then
                Using b As New SolidBrush(BackColor)
                    g.FillRectangle(b, Bounds)
                End Using
            End If
            ' The border is always a one-pixel line in the window-text colour; unlike the Power
            ' Packs shapes, this stub has no BorderColor, BorderWidth or BorderStyle to change it.
            g.DrawRectangle(SystemPens.WindowText, Bounds)
        End Sub
    End Class

    Public Class OvalShape
        Inherits Shape

        Friend Overrides Sub Draw(ByVal g As Graphics)
            If BackStyle = BackStyle.Opaque Then
                Using b As New SolidBrush(BackColor)
                    g.FillEllipse(b, Bounds)
                End Using
            End If
            g.DrawEllipse(SystemPens.WindowText, Bounds)
        End Sub
    End Class

End Namespace
