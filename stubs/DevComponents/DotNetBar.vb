' Stand-in for DevComponents DotNetBar (not served by any registry here): plain Windows Forms
' controls with the members that frmMain, its designer and the W10MPCL stand-in use. The real
' library checks a licence key; this one makes no key.
Imports System.Collections.ObjectModel

Namespace DevComponents.DotNetBar
    Public Enum eDotNetBarStyle
        OfficeMobile2014
    End Enum
    Public Enum eCollapseDirection
        RightToLeft
    End Enum
    Public Enum eColorSchemePart
        PanelBackground
        PanelBackground2
        BarDockedBorder
        ItemText
        PanelBorder
        PanelText
    End Enum
    Public Enum eBorderType
        SingleLine
        RaisedInner
    End Enum
    Public Enum eCornerType
        Square
    End Enum
    Public Enum eStyleBorderType
        Solid
    End Enum
    Public Enum eButtonColor
        Magenta
        Office2007WithBackground
    End Enum
    Public Enum eSymbolSet
        Material
    End Enum
    Public Enum eButtonTextAlignment
        Left
    End Enum

    ''' <summary>A Button holding the designer's extra properties.</summary>
    Public Class ButtonX
        Inherits Button
        Public Property ColorTable As eButtonColor
        Public Property Style As eDotNetBarStyle
        ''' <summary>
        ''' Symbol, SymbolSet and SymbolColor are only held; the button paints as a plain Button
        ''' with no symbol, unlike the real ButtonX, which draws the symbol glyph.
        ''' </summary>
        Public Property Symbol As String
        Public Property SymbolSet As eSymbolSet
        Public Property SymbolColor As Color
        Public Property TextAlignment As eButtonTextAlignment
    End Class

    Public Class ElementStyle
        Public Property [Class] As String
        Public Property Name As String
        Public Property Description As String
        Public Property CornerType As eCornerType
        Public Property CornerDiameter As Integer
        Public Property TextColor As Color
        Public Property BackColor As Color
        Public Property BackColor2 As Color
        Public Property BackColorGradientAngle As Integer
        Public Property BorderColor As Color
        Public Property BorderBottom As eStyleBorderType
        Public Property BorderLeft As eStyleBorderType
        Public Property BorderRight As eStyleBorderType
        Public Property BorderTop As eStyleBorderType
        Public Property BorderBottomWidth As Integer
        Public Property BorderLeftWidth As Integer
        Public Property BorderRightWidth As Integer
        Public Property BorderTopWidth As Integer
        Public Property PaddingBottom As Integer
        Public Property PaddingLeft As Integer
        Public Property PaddingRight As Integer
        Public Property PaddingTop As Integer
    End Class

    Public Class ItemStyleColor
        Public Property ColorSchemePart As eColorSchemePart
    End Class

    ''' <summary>The style of an ExpandablePanel's body or title.</summary>
    Public Class ItemStyle
        Public Property Alignment As StringAlignment
        Public ReadOnly Property BackColor1 As New ItemStyleColor
        Public ReadOnly Property BackColor2 As New ItemStyleColor
        Public ReadOnly Property BorderColor As New ItemStyleColor
        Public ReadOnly Property ForeColor As New ItemStyleColor
        Public Property Border As eBorderType
        Public Property GradientAngle As Integer
    End Class

    ''' <summary>
    ''' A Panel with a title bar. Expanded switches between CollapsedWidth and the width of
    ''' ExpandedBounds; a click on the title toggles it when ExpandOnTitleClick.
    ''' </summary>
    Public Class ExpandablePanel
        Inherits Panel
        Private isExpanded As Boolean = True
        Private hideControls As Boolean
        Private Const TitleHeight As Integer = 26

        Public Sub New()
            Padding = New Padding(0, TitleHeight, 0, 0)
            DoubleBuffered = True
        End Sub

        Public Property TitleText As String
        Public Property ExpandedBounds As Rectangle
        Public Property CollapsedWidth As Integer = 30
        Public Property ExpandOnTitleClick As Boolean
        Public Property ButtonImageExpand As Image
        Public Property ButtonImageCollapse As Image
        Public Property CanvasColor As Color
        Public Property DisabledBackColor As Color
        Public Property CollapseDirection As eCollapseDirection
        Public Property ColorSchemeStyle As eDotNetBarStyle
        ''' <summary>
        ''' Style and TitleStyle, like CanvasColor and ColorSchemeStyle, are only held; the panel
        ''' paints in system colours, whereas the real panel paints with them.
        ''' </summary>
        Public ReadOnly Property Style As New ItemStyle
        Public ReadOnly Property TitleStyle As New ItemStyle

        Public Property Expanded As Boolean
            Get
                Return isExpanded
            End Get
            Set(value As Boolean)
                isExpanded = value
                Width = If(value, ExpandedBounds.Width, CollapsedWidth)
                ShowControls()
            End Set
        End Property

        Public Property HideControlsWhenCollapsed As Boolean
            Get
                Return hideControls
            End Get
            Set(value As Boolean)
                hideControls = value
                ShowControls()
            End Set
        End Property

        Private Sub ShowControls()
            For Each control As Control In Controls
                control.Visible = isExpanded OrElse Not hideControls
            Next
            Invalidate()
        End Sub

        Protected Overrides Sub OnMouseClick(e As MouseEventArgs)
            MyBase.OnMouseClick(e)
            If ExpandOnTitleClick AndAlso (Not isExpanded OrElse e.Y < TitleHeight) Then Expanded = Not isExpanded
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim title As Rectangle = If(isExpanded, New Rectangle(0, 0, Width - 1, TitleHeight - 1), New Rectangle(0, 0, Width - 1, Height - 1))
            e.Graphics.FillRectangle(SystemBrushes.ControlLight, title)
            e.Graphics.DrawRectangle(SystemPens.ControlDark, title)
            Dim image As Image = If(isExpanded, ButtonImageCollapse, ButtonImageExpand)
            Dim textStart As Integer = 4
            If image IsNot Nothing Then
                e.Graphics.DrawImage(image, If(isExpanded, Width - image.Width - 4, (Width - image.Width) \ 2), 4)
                textStart += image.Height + 4
            End If
            If isExpanded Then
                TextRenderer.DrawText(e.Graphics, TitleText, Font, New Rectangle(4, 0, Width - 8, TitleHeight), ForeColor, TextFormatFlags.VerticalCenter)
            Else
                ' The collapsed title reads from top to bottom.
                e.Graphics.TranslateTransform((Width + Font.Height) \ 2, textStart)
                e.Graphics.RotateTransform(90)
                e.Graphics.DrawString(TitleText, Font, SystemBrushes.ControlText, 0, 0)
                e.Graphics.ResetTransform()
            End If
        End Sub
    End Class

    ''' <summary>A menu item; PopupMenu shows its sub-items, and choosing one raises its Click.</summary>
    Public Class ButtonItem
        Public Property Text As String
        Public ReadOnly Property SubItems As New Collection(Of ButtonItem)
        Public Event Click As EventHandler

        Public Sub PopupMenu(screenPoint As Point)
            Dim menu As New ContextMenuStrip()
            For Each item As ButtonItem In SubItems
                Dim chosen As ButtonItem = item
                menu.Items.Add(item.Text, Nothing, Sub() chosen.RaiseClick())
            Next
            menu.Show(screenPoint)
        End Sub

        Private Sub RaiseClick()
            RaiseEvent Click(Me, EventArgs.Empty)
        End Sub
    End Class

    ''' <summary>
    ''' A plain class here, not a control, so it draws nothing and only holds its items, whereas the
    ''' real ContextMenuBar is a control.
    ''' </summary>
    Public Class ContextMenuBar
        Public Property Style As eDotNetBarStyle
        Public ReadOnly Property Items As New Collection(Of ButtonItem)
    End Class
End Namespace
