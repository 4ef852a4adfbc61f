' Stand-in for W10MPCL's form helpers: start, window place, fonts and the layout of the
' DotNetBar and AdvTree controls, each value taken from the font.
Imports Microsoft.Win32
Imports DevComponents.AdvTree
Imports DevComponents.DotNetBar

Namespace W10MPCL
    Public Class FormSetting
        Public Shared Sub SubMainStart(Of T As {Form, New})()
            Application.EnableVisualStyles()
            Application.SetCompatibleTextRenderingDefault(False)
            Application.Run(New T())
        End Sub

        ''' <summary>Puts the form back at the place stored under key.</summary>
        Public Shared Sub SetWindowStatus(form As Form, key As String)
            Dim left As Integer = OperateRegistry.REG_DWORD_GetValue(Registry.CurrentUser, key, form.Name & "Left", Integer.MinValue)
            Dim top As Integer = OperateRegistry.REG_DWORD_GetValue(Registry.CurrentUser, key, form.Name & "Top", Integer.MinValue)
            If left = Integer.MinValue OrElse top = Integer.MinValue Then Return
            form.StartPosition = FormStartPosition.Manual
            form.Location = New Point(left, top)
        End Sub

        ''' <summary>Stores the place of a normal (not minimized) form under key.</summary>
        Public Shared Sub WriteWindowStatus(form As Form, key As String)
            If form.WindowState <> FormWindowState.Normal Then Return
            OperateRegistry.REG_DWORD_SetValue(Registry.CurrentUser, key, form.Name & "Left", form.Left, Integer.MinValue)
            OperateRegistry.REG_DWORD_SetValue(Registry.CurrentUser, key, form.Name & "Top", form.Top, Integer.MinValue)
        End Sub

        ''' <summary>The system's UI font family at the size and style of font.</summary>
        Public Shared Function GetNewFont(font As Font) As Font
            Return New Font(SystemFonts.MessageBoxFont.FontFamily, font.Size, font.Style, font.Unit)
        End Function

        Public Shared Sub SetFormAllControlsFontSize(form As Form)
            form.Font = GetNewFont(form.Font)
            SetControlsFont(form.Controls)
        End Sub

        Private Shared Sub SetControlsFont(controls As Control.ControlCollection)
            For Each control As Control In controls
                control.Font = GetNewFont(control.Font)
                SetControlsFont(control.Controls)
            Next
        End Sub

        ''' <summary>Each column at least as wide as its header text.</summary>
        Public Shared Sub SetAdvTreeColumnWidth(tree As AdvTree)
            For Each column As ColumnHeader In tree.Columns
                column.Width.Absolute = Math.Max(column.Width.Absolute, TextRenderer.MeasureText(column.Text, tree.Font).Width + tree.Font.Height)
            Next
        End Sub

        Public Shared Sub SetAdvTreeNodeSpacing(tree As AdvTree)
            tree.NodeSpacing = tree.Font.Height \ 4
        End Sub

        Public Shared Sub SetAdvTreeNodeHeight(node As Node)
            node.Height = SystemFonts.MessageBoxFont.Height + 6
        End Sub

        ''' <summary>The collapsed width: a title bar of two text lines.</summary>
        Public Shared Sub SetExpandablePanelWidth(panel As ExpandablePanel)
            panel.CollapsedWidth = panel.Font.Height * 2
        End Sub

        ''' <summary>Arrows sized to the font for the title bar's expand and collapse button.</summary>
        Public Shared Sub SetExpandablePanelButtonImages(panel As ExpandablePanel)
            panel.ButtonImageExpand = Arrow("»", panel.Font)
            panel.ButtonImageCollapse = Arrow("«", panel.Font)
        End Sub

        Private Shared Function Arrow(glyph As String, font As Font) As Image
            Dim image As New Bitmap(font.Height, font.Height)
            Using g As Graphics = Graphics.FromImage(image)
                TextRenderer.DrawText(g, glyph, font, New Rectangle(0, 0, image.Width, image.Height), SystemColors.ControlText)
            End Using
            Return image
        End Function
    End Class

    Public Class SetDotNetBar
        ''' <summary>Each ButtonX on the form draws its symbol in its text colour.</summary>
        Public Shared Sub SetSymbolIconColor(form As Control)
            For Each control As Control In form.Controls
                If TypeOf control Is ButtonX Then DirectCast(control, ButtonX).SymbolColor = control.ForeColor
                SetSymbolIconColor(control)
            Next
        End Sub
    End Class

    Public Class ComboBoxSetting
        ''' <summary>Each item "text ## value" shows its text and carries its value as a Short.</summary>
        Public Shared Sub AddDataToComboBox(combo As ComboBox, items As IEnumerable)
            Dim list As New List(Of KeyValuePair(Of String, Short))
            For Each item As String In items
                Dim at As Integer = item.LastIndexOf(" ## ")
                list.Add(New KeyValuePair(Of String, Short)(item.Substring(0, at), Short.Parse(item.Substring(at + 4))))
            Next
            combo.DisplayMember = "Key"
            combo.ValueMember = "Value"
            combo.DataSource = list
        End Sub
    End Class

    Public Class frmInitializing
        Inherits Form

        Public Sub New()
            FormBorderStyle = FormBorderStyle.FixedToolWindow
            StartPosition = FormStartPosition.CenterScreen
            ShowInTaskbar = False
            ClientSize = New Size(260, 60)
            Controls.Add(New Label With {.Text = "Initializing, please wait...", .Dock = DockStyle.Fill, .TextAlign = ContentAlignment.MiddleCenter})
        End Sub
    End Class
End Namespace
