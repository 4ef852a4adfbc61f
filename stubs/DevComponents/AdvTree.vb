' Stand-in for DevComponents AdvTree (not served by any registry here): a control that draws its
' nodes as rows of cells under its columns, with the members that frmMain, its designer and the
' W10MPCL stand-in use. The real control checks LicenseKey; this one only holds it.
Imports System.Collections.ObjectModel
Imports System.ComponentModel
Imports DevComponents.DotNetBar

Namespace DevComponents.AdvTree
    Public Class ColumnWidth
        Public Property Absolute As Integer
    End Class

    Public Class ColumnHeader
        Public Property Name As String
        Public Property Text As String
        Public ReadOnly Property Width As New ColumnWidth
    End Class

    Public Class NodeConnector
        Public Property LineColor As Color
    End Class

    Public Class Cell
        Public Sub New(text As String)
            Me.Text = text
        End Sub
        Public Property Text As String
    End Class

    ''' <summary>A row; Cells(0) holds its own text.</summary>
    Public Class Node
        Public Sub New(text As String)
            Cells.Add(New Cell(text))
        End Sub
        Public ReadOnly Property Cells As New Collection(Of Cell)
        Public Property Height As Integer
        Public Property Text As String
            Get
                Return Cells(0).Text
            End Get
            Set(value As String)
                Cells(0).Text = value
            End Set
        End Property
    End Class

    Public Class TreeNodeMouseEventArgs
        Inherits EventArgs
        Public Sub New(button As MouseButtons, node As Node)
            Me.Button = button
            Me.Node = node
        End Sub
        Public ReadOnly Property Button As MouseButtons
        Public ReadOnly Property Node As Node
    End Class

    Public Class NodeCollection
        Inherits Collection(Of Node)
        Private ReadOnly owner As Control
        Friend Sub New(owner As Control)
            Me.owner = owner
        End Sub
        Protected Overrides Sub InsertItem(index As Integer, item As Node)
            MyBase.InsertItem(index, item)
            owner.Invalidate()
        End Sub
        ''' <summary>
        ''' Only inserts and clears repaint here; removing a node does not invalidate the tree,
        ''' whereas the real control repaints on removal.
        ''' </summary>
        Protected Overrides Sub ClearItems()
            MyBase.ClearItems()
            owner.Invalidate()
        End Sub
    End Class

    ''' <summary>
    ''' Draws a header row of Columns, then each of Nodes as a row of its Cells side by side. A
    ''' click selects the row under the mouse and raises NodeClick.
    ''' </summary>
    Public Class AdvTree
        Inherits Control
        Implements ISupportInitialize
        Private selected As Node

        Public Sub New()
            Nodes = New NodeCollection(Me)
            DoubleBuffered = True
        End Sub

        Public Event NodeClick(sender As Object, e As TreeNodeMouseEventArgs)
        Public ReadOnly Property Nodes As NodeCollection
        Public ReadOnly Property Columns As New Collection(Of ColumnHeader)
        ''' <summary>
        ''' Styles, BackgroundStyle, NodeStyle, NodesConnector and GridColumnLines are only held;
        ''' painting uses system colours, unlike the real control, which draws with them.
        ''' </summary>
        Public ReadOnly Property Styles As New Collection(Of ElementStyle)
        Public ReadOnly Property BackgroundStyle As New ElementStyle
        Public Property NodeStyle As ElementStyle
        Public Property NodesConnector As NodeConnector
        Public Property NodeSpacing As Integer
        Public Property PathSeparator As String
        Public Property LicenseKey As String
        Public Property DoubleClickTogglesNode As Boolean
        Public Property DragDropEnabled As Boolean
        Public Property DragDropNodeCopyEnabled As Boolean
        Public Property ExpandWidth As Integer
        Public Property GridColumnLines As Boolean

        Public Property SelectedNode As Node
            Get
                Return selected
            End Get
            Set(value As Node)
                selected = value
                Invalidate()
            End Set
        End Property

        Private ReadOnly Property HeaderHeight As Integer
            Get
                Return Font.Height + 8
            End Get
        End Property

        Private Function RowHeight(node As Node) As Integer
            Return Math.Max(node.Height, Font.Height + 4) + NodeSpacing
        End Function

        Protected Overrides Sub OnMouseUp(e As MouseEventArgs)
            MyBase.OnMouseUp(e)
            Dim top As Integer = HeaderHeight
            For Each node As Node In Nodes
                If e.Y >= top AndAlso e.Y < top + RowHeight(node) Then
                    SelectedNode = node
                    RaiseEvent NodeClick(Me, New TreeNodeMouseEventArgs(e.Button, node))
                    Return
                End If
                top += RowHeight(node)
            Next
        End Sub

        Protected Overrides Sub OnPaint(e As PaintEventArgs)
            MyBase.OnPaint(e)
            Dim g As Graphics = e.Graphics
            g.Clear(BackColor)
            Dim left As Integer = 0
            For Each column As ColumnHeader In Columns
                Dim header As New Rectangle(left, 0, column.Width.Absolute, HeaderHeight)
                g.FillRectangle(SystemBrushes.Control, header)
                g.DrawRectangle(SystemPens.ControlDark, header)
                TextRenderer.DrawText(g, column.Text, Font, header, ForeColor, TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                left += column.Width.Absolute
            Next
            Dim top As Integer = HeaderHeight
            ' Nodes are drawn as a flat list with no child levels or expand buttons, unlike the
            ' real tree.
            For Each node As Node In Nodes
                Dim row As New Rectangle(0, top, Width, RowHeight(node))
                If node Is selected Then g.FillRectangle(SystemBrushes.Highlight, row)
                left = 0
                For i As Integer = 0 To Math.Min(node.Cells.Count, Columns.Count) - 1
                    Dim cell As New Rectangle(left, top, Columns(i).Width.Absolute, row.Height)
                    TextRenderer.DrawText(g, node.Cells(i).Text, Font, cell, If(node Is selected, SystemColors.HighlightText, ForeColor), TextFormatFlags.VerticalCenter Or TextFormatFlags.EndEllipsis)
                    left += Columns(i).Width.Absolute
                Next
                top += row.Height
            Next
        End Sub

        Public Sub BeginInit() Implements ISupportInitialize.BeginInit
        End Sub

        Public Sub EndInit() Implements ISupportInitialize.EndInit
        End Sub
    End Class
End Namespace
