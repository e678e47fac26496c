' Stand-in for the commercial DevComponents DotNetBar library: only the types and members frmMain
' uses, doing their plain work. A PanelEx paints its Style's gradient and border; a Bar shows the
' text of its visible label items.
Imports System.ComponentModel
Imports System.Drawing.Drawing2D

Public Enum eBackgroundImagePosition
    Tile
End Enum

Public Enum eColorSchemePart
    ItemText
    PanelBorder
    PanelText
End Enum

Public Enum eBorderType
    None
    SingleLine
End Enum

Public Enum eDotNetBarStyle
    Office2003
End Enum

Public Enum eMenuVisibility
    VisibleAlways
End Enum

''' <summary>A fixed colour, or a part of the colour scheme when Color is empty.</summary>
Public Class ColorEx
    Public Property Color As Color = Color.Empty
    Public Property ColorSchemePart As eColorSchemePart
End Class

Public Class ItemStyle
    Public Property Alignment As StringAlignment
    Public ReadOnly Property BackColor1 As New ColorEx
    Public ReadOnly Property BackColor2 As New ColorEx
    Public ReadOnly Property ForeColor As New ColorEx
    Public ReadOnly Property BorderColor As New ColorEx
    Public Property BackgroundImagePosition As eBackgroundImagePosition
    Public Property GradientAngle As Integer
    Public Property Border As eBorderType
End Class

Public Class PanelEx
    Inherits Panel

    Public Property AntiAlias As Boolean
    Public ReadOnly Property Style As New ItemStyle

    Public Sub New()
        ResizeRedraw = True
    End Sub

    Protected Overrides Sub OnPaintBackground(ByVal e As PaintEventArgs)
        If Width = 0 OrElse Height = 0 Then Return
        ' The stub reads only the Color of BackColor1 and BackColor2 and never reads
        ' ColorSchemePart. A colour left empty therefore paints as the transparent Color.Empty,
        ' whereas DotNetBar takes an empty colour from its scheme part.
        Using brush As New LinearGradientBrush(ClientRectangle, Style.BackColor1.Color, Style.BackColor2.Color, Style.GradientAngle)
            e.Graphics.FillRectangle(brush, ClientRectangle)
        End Using
        If Style.Border = eBorderType.SingleLine Then
            Using pen As New Pen(If(Style.BorderColor.Color.IsEmpty, SystemColors.ControlDark, Style.BorderColor.Color))
                e.Graphics.DrawRectangle(pen, 0, 0, Width - 1, Height - 1)
            End Using
        End If
    End Sub
End Class

Public Class BaseItem
    Inherits Component

    Friend Bar As Bar
    Private itemText As String = ""

    Public Property Name As String
    Public Property Visible As Boolean = True
    Public Property Width As Integer
    Public Property Stretch As Boolean
    Public Property Style As eDotNetBarStyle
    Public Property MenuVisibility As eMenuVisibility
    Public Property RecentlyUsed As Boolean

    Public Property Text As String
        Get
            Return itemText
        End Get
        Set(ByVal value As String)
            itemText = value
            If Bar IsNot Nothing Then Bar.Invalidate()
        End Set
    End Property

    Friend Overridable Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle)
    End Sub
End Class

Public Class LabelItem
    Inherits BaseItem

    Public Property BackColor As Color
    Public Property BorderType As eBorderType
    Public Property DividerStyle As Boolean
    Public Property Font As Font
    Public Property ForeColor As Color = SystemColors.ControlText
    Public Property PaddingBottom As Integer
    Public Property PaddingLeft As Integer
    Public Property PaddingRight As Integer
    Public Property PaddingTop As Integer
    Public Property SingleLineColor As Color = SystemColors.ControlDark
    Public Property TextAlignment As StringAlignment
    Public Property TextLineAlignment As StringAlignment

    Friend Overrides Sub Paint(ByVal g As Graphics, ByVal bounds As Rectangle)
        If BorderType = eBorderType.SingleLine Then
            Using pen As New Pen(SingleLineColor)
                g.DrawRectangle(pen, bounds.X, bounds.Y, bounds.Width - 1, bounds.Height - 1)
            End Using
        End If
        Dim area As New Rectangle(bounds.X + PaddingLeft + 2, bounds.Y + PaddingTop, bounds.Width - PaddingLeft - PaddingRight - 4, bounds.Height - PaddingTop - PaddingBottom)
        Using brush As New SolidBrush(ForeColor), format As New StringFormat With {.Alignment = TextAlignment, .LineAlignment = TextLineAlignment}
            g.DrawString(Text, If(Font, Bar.Font), brush, area, format)
        End Using
    End Sub
End Class

Public Class ProgressBarItem
    Inherits BaseItem

    Public Property ChunkColor As Color
    Public Property ChunkColor2 As Color
    Public Property ChunkGradientAngle As Single
End Class

Public Class TabItem
    Inherits BaseItem

    Public Sub New(ByVal container As IContainer)
        container.Add(Me)
    End Sub
End Class

Public Class SubItemsCollection
    Inherits ObjectModel.Collection(Of BaseItem)

    Private ReadOnly owner As Bar

    Friend Sub New(ByVal owner As Bar)
        Me.owner = owner
    End Sub

    Public Sub AddRange(ByVal items As BaseItem())
        For Each item As BaseItem In items
            Add(item)
        Next
    End Sub

    Protected Overrides Sub InsertItem(ByVal index As Integer, ByVal item As BaseItem)
        item.Bar = owner
        MyBase.InsertItem(index, item)
        owner.Invalidate()
    End Sub
End Class

''' <summary>A bar of items, left to right; a stretched item takes the room the others leave.</summary>
Public Class Bar
    Inherits Control
    Implements ISupportInitialize

    Public ReadOnly Property Items As SubItemsCollection
    Public Property BackgroundImageAlpha As Byte
    Public Property Stretch As Boolean
    Public Property Style As eDotNetBarStyle

    Public Sub New()
        Items = New SubItemsCollection(Me)
        ResizeRedraw = True
    End Sub

    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        Dim visibleItems As List(Of BaseItem) = Items.Where(Function(item) item.Visible).ToList
        Dim room As Integer = ClientSize.Width - visibleItems.Where(Function(item) Not item.Stretch).Sum(Function(item) item.Width)
        Dim x As Integer = 0
        For Each item As BaseItem In visibleItems
            Dim width As Integer = If(item.Stretch, Math.Max(room, item.Width), item.Width)
            item.Paint(e.Graphics, New Rectangle(x, 0, width, ClientSize.Height))
            x += width
        Next
    End Sub

    Public Sub BeginInit() Implements ISupportInitialize.BeginInit
    End Sub

    Public Sub EndInit() Implements ISupportInitialize.EndInit
    End Sub
End Class
