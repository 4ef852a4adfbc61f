<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMain
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If components IsNot Nothing Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim ChartArea1 As System.Windows.Forms.DataVisualization.Charting.ChartArea = New System.Windows.Forms.DataVisualization.Charting.ChartArea()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmMain))
        Me.timerNetwork = New System.Windows.Forms.Timer(Me.components)
        Me.NotifyIcon1 = New System.Windows.Forms.NotifyIcon(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiNetworkStatus = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDataUsage = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiWF = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNetworkDiagnostics = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiPing = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiIpconfig = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNetsh = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiRoute = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiTracert = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNSlookup = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiNetSTAT = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiArp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.tsmiShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiClose = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.Chart1 = New System.Windows.Forms.DataVisualization.Charting.Chart()
        Me.epDetails = New DevComponents.DotNetBar.ExpandablePanel()
        Me.atDetails = New DevComponents.AdvTree.AdvTree()
        Me.chName = New DevComponents.AdvTree.ColumnHeader()
        Me.chValue = New DevComponents.AdvTree.ColumnHeader()
        Me.NodeConnector2 = New DevComponents.AdvTree.NodeConnector()
        Me.ElementStyle2 = New DevComponents.DotNetBar.ElementStyle()
        Me.ElementStyle3 = New DevComponents.DotNetBar.ElementStyle()
        Me.lblNetworkStatus = New System.Windows.Forms.Label()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.btnXResourceMonitor = New DevComponents.DotNetBar.ButtonX()
        Me.cbNetworkAdapters = New System.Windows.Forms.ComboBox()
        Me.btnXOptions = New DevComponents.DotNetBar.ButtonX()
        Me.btnXClose = New DevComponents.DotNetBar.ButtonX()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.epDetails.SuspendLayout()
        CType(Me.atDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'timerNetwork
        '
        '
        'NotifyIcon1
        '
        Me.NotifyIcon1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.NotifyIcon1.Visible = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiNetworkStatus, Me.tsmiDataUsage, Me.tsmiWF, Me.tsmiNetworkDiagnostics, Me.ToolStripSeparator1, Me.tsmiPing, Me.tsmiIpconfig, Me.tsmiNetsh, Me.tsmiRoute, Me.tsmiTracert, Me.tsmiNSlookup, Me.tsmiNetSTAT, Me.tsmiArp, Me.ToolStripSeparator2, Me.tsmiShow, Me.tsmiClose})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(473, 380)
        '
        'tsmiNetworkStatus
        '
        Me.tsmiNetworkStatus.Name = "tsmiNetworkStatus"
        Me.tsmiNetworkStatus.Size = New System.Drawing.Size(472, 26)
        Me.tsmiNetworkStatus.Text = "tsmiNetworkStatus"
        '
        'tsmiDataUsage
        '
        Me.tsmiDataUsage.Name = "tsmiDataUsage"
        Me.tsmiDataUsage.Size = New System.Drawing.Size(472, 26)
        Me.tsmiDataUsage.Text = "tsmiDataUsage"
        '
        'tsmiWF
        '
        Me.tsmiWF.Name = "tsmiWF"
        Me.tsmiWF.Size = New System.Drawing.Size(472, 26)
        Me.tsmiWF.Text = "tsmiWF"
        '
        'tsmiNetworkDiagnostics
        '
        Me.tsmiNetworkDiagnostics.Name = "tsmiNetworkDiagnostics"
        Me.tsmiNetworkDiagnostics.Size = New System.Drawing.Size(472, 26)
        Me.tsmiNetworkDiagnostics.Text = "tsmiNetworkDiagnostics"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.ToolStripSeparator1.Size = New System.Drawing.Size(469, 6)
        '
        'tsmiPing
        '
        Me.tsmiPing.Name = "tsmiPing"
        Me.tsmiPing.Size = New System.Drawing.Size(472, 26)
        Me.tsmiPing.Text = "Ping"
        '
        'tsmiIpconfig
        '
        Me.tsmiIpconfig.Name = "tsmiIpconfig"
        Me.tsmiIpconfig.Size = New System.Drawing.Size(472, 26)
        Me.tsmiIpconfig.Text = "Ipconfig"
        '
        'tsmiNetsh
        '
        Me.tsmiNetsh.Name = "tsmiNetsh"
        Me.tsmiNetsh.Size = New System.Drawing.Size(472, 26)
        Me.tsmiNetsh.Text = "Netsh"
        '
        'tsmiRoute
        '
        Me.tsmiRoute.Name = "tsmiRoute"
        Me.tsmiRoute.Size = New System.Drawing.Size(472, 26)
        Me.tsmiRoute.Text = "Route"
        '
        'tsmiTracert
        '
        Me.tsmiTracert.Name = "tsmiTracert"
        Me.tsmiTracert.Size = New System.Drawing.Size(472, 26)
        Me.tsmiTracert.Text = "Tracert"
        '
        'tsmiNSlookup
        '
        Me.tsmiNSlookup.Name = "tsmiNSlookup"
        Me.tsmiNSlookup.Size = New System.Drawing.Size(472, 26)
        Me.tsmiNSlookup.Text = "Nslookup"
        '
        'tsmiNetSTAT
        '
        Me.tsmiNetSTAT.Name = "tsmiNetSTAT"
        Me.tsmiNetSTAT.Size = New System.Drawing.Size(472, 26)
        Me.tsmiNetSTAT.Text = "Netstat"
        '
        'tsmiArp
        '
        Me.tsmiArp.Name = "tsmiArp"
        Me.tsmiArp.Size = New System.Drawing.Size(472, 26)
        Me.tsmiArp.Text = "Arp"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        Me.ToolStripSeparator2.Size = New System.Drawing.Size(469, 6)
        '
        'tsmiShow
        '
        Me.tsmiShow.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.tsmiShow.Name = "tsmiShow"
        Me.tsmiShow.Size = New System.Drawing.Size(472, 26)
        Me.tsmiShow.Text = "&Show"
        '
        'tsmiClose
        '
        Me.tsmiClose.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!)
        Me.tsmiClose.Name = "tsmiClose"
        Me.tsmiClose.Size = New System.Drawing.Size(472, 26)
        Me.tsmiClose.Text = "&Close"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.Chart1)
        Me.Panel1.Controls.Add(Me.epDetails)
        Me.Panel1.Controls.Add(Me.lblNetworkStatus)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(816, 509)
        Me.Panel1.TabIndex = 14
        '
        'Chart1
        '
        ChartArea1.Name = "Default"
        Me.Chart1.ChartAreas.Add(ChartArea1)
        Me.Chart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Chart1.Location = New System.Drawing.Point(30, 0)
        Me.Chart1.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.Chart1.Name = "Chart1"
        Me.Chart1.Size = New System.Drawing.Size(786, 509)
        Me.Chart1.TabIndex = 9
        '
        'epDetails
        '
        Me.epDetails.CanvasColor = System.Drawing.SystemColors.Control
        Me.epDetails.CollapseDirection = DevComponents.DotNetBar.eCollapseDirection.RightToLeft
        Me.epDetails.ColorSchemeStyle = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.epDetails.Controls.Add(Me.atDetails)
        Me.epDetails.DisabledBackColor = System.Drawing.Color.Empty
        Me.epDetails.Dock = System.Windows.Forms.DockStyle.Left
        Me.epDetails.Expanded = False
        Me.epDetails.ExpandedBounds = New System.Drawing.Rectangle(0, 0, 511, 599)
        Me.epDetails.ExpandOnTitleClick = True
        Me.epDetails.HideControlsWhenCollapsed = True
        Me.epDetails.Location = New System.Drawing.Point(0, 0)
        Me.epDetails.Name = "epDetails"
        Me.epDetails.Size = New System.Drawing.Size(30, 509)
        Me.epDetails.Style.Alignment = System.Drawing.StringAlignment.Center
        Me.epDetails.Style.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.epDetails.Style.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.epDetails.Style.Border = DevComponents.DotNetBar.eBorderType.SingleLine
        Me.epDetails.Style.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.BarDockedBorder
        Me.epDetails.Style.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.ItemText
        Me.epDetails.Style.GradientAngle = 90
        Me.epDetails.TabIndex = 0
        Me.epDetails.TitleStyle.Alignment = System.Drawing.StringAlignment.Center
        Me.epDetails.TitleStyle.BackColor1.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground
        Me.epDetails.TitleStyle.BackColor2.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBackground2
        Me.epDetails.TitleStyle.Border = DevComponents.DotNetBar.eBorderType.RaisedInner
        Me.epDetails.TitleStyle.BorderColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelBorder
        Me.epDetails.TitleStyle.ForeColor.ColorSchemePart = DevComponents.DotNetBar.eColorSchemePart.PanelText
        Me.epDetails.TitleStyle.GradientAngle = 90
        Me.epDetails.TitleText = "Network Interface Details"
        '
        'atDetails
        '
        Me.atDetails.AccessibleRole = System.Windows.Forms.AccessibleRole.Outline
        Me.atDetails.BackColor = System.Drawing.SystemColors.Window
        Me.atDetails.BackgroundStyle.Class = "TreeBorderKey"
        Me.atDetails.BackgroundStyle.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.atDetails.Columns.Add(Me.chName)
        Me.atDetails.Columns.Add(Me.chValue)
        Me.atDetails.Dock = System.Windows.Forms.DockStyle.Fill
        Me.atDetails.DoubleClickTogglesNode = False
        Me.atDetails.DragDropEnabled = False
        Me.atDetails.DragDropNodeCopyEnabled = False
        Me.atDetails.ExpandWidth = 0
        Me.atDetails.GridColumnLines = False
        Me.atDetails.LicenseKey = "F962CEC7-CD8F-4911-A9E9-CAB39962FC1F"
        Me.atDetails.Location = New System.Drawing.Point(0, 26)
        Me.atDetails.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.atDetails.Name = "atDetails"
        Me.atDetails.NodesConnector = Me.NodeConnector2
        Me.atDetails.NodeStyle = Me.ElementStyle2
        Me.atDetails.PathSeparator = ";"
        Me.atDetails.Size = New System.Drawing.Size(30, 483)
        Me.atDetails.Styles.Add(Me.ElementStyle2)
        Me.atDetails.Styles.Add(Me.ElementStyle3)
        Me.atDetails.TabIndex = 226
        '
        'Networkname
        '
        Me.chName.Name = "Networkname"
        Me.chName.Text = "Network Interface Detail"
        Me.chName.Width.Absolute = 150
        '
        'chValue
        '
        Me.chValue.Name = "chValue"
        Me.chValue.Text = "Value"
        Me.chValue.Width.Absolute = 320
        '
        'NodeConnector2
        '
        Me.NodeConnector2.LineColor = System.Drawing.SystemColors.WindowText
        '
        'ElementStyle2
        '
        Me.ElementStyle2.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle2.Name = "ElementStyle2"
        Me.ElementStyle2.TextColor = System.Drawing.SystemColors.WindowText
        '
        'ElementStyle3
        '
        Me.ElementStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(221, Byte), Integer), CType(CType(230, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.ElementStyle3.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(138, Byte), Integer), CType(CType(168, Byte), Integer), CType(CType(228, Byte), Integer))
        Me.ElementStyle3.BackColorGradientAngle = 90
        Me.ElementStyle3.BorderBottom = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderBottomWidth = 1
        Me.ElementStyle3.BorderColor = System.Drawing.Color.DarkGray
        Me.ElementStyle3.BorderLeft = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderLeftWidth = 1
        Me.ElementStyle3.BorderRight = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderRightWidth = 1
        Me.ElementStyle3.BorderTop = DevComponents.DotNetBar.eStyleBorderType.Solid
        Me.ElementStyle3.BorderTopWidth = 1
        Me.ElementStyle3.CornerDiameter = 4
        Me.ElementStyle3.CornerType = DevComponents.DotNetBar.eCornerType.Square
        Me.ElementStyle3.Description = "Blue"
        Me.ElementStyle3.Name = "column"
        Me.ElementStyle3.PaddingBottom = 1
        Me.ElementStyle3.PaddingLeft = 1
        Me.ElementStyle3.PaddingRight = 1
        Me.ElementStyle3.PaddingTop = 1
        Me.ElementStyle3.TextColor = System.Drawing.Color.Black
        '
        'lblNetworkStatus
        '
        Me.lblNetworkStatus.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblNetworkStatus.BackColor = System.Drawing.Color.Transparent
        Me.lblNetworkStatus.Font = New System.Drawing.Font("Microsoft Sans Serif", 14.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.lblNetworkStatus.ForeColor = System.Drawing.Color.Red
        Me.lblNetworkStatus.Location = New System.Drawing.Point(39, 206)
        Me.lblNetworkStatus.Name = "lblNetworkStatus"
        Me.lblNetworkStatus.Size = New System.Drawing.Size(770, 44)
        Me.lblNetworkStatus.TabIndex = 13
        Me.lblNetworkStatus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.SystemColors.Control
        Me.Panel2.Controls.Add(Me.btnXResourceMonitor)
        Me.Panel2.Controls.Add(Me.cbNetworkAdapters)
        Me.Panel2.Controls.Add(Me.btnXOptions)
        Me.Panel2.Controls.Add(Me.btnXClose)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel2.Location = New System.Drawing.Point(0, 509)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(816, 46)
        Me.Panel2.TabIndex = 15
        '
        'btnXResourceMonitor
        '
        Me.btnXResourceMonitor.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXResourceMonitor.AutoSize = True
        Me.btnXResourceMonitor.AutoSizeMode = System.Windows.Forms.AutoSizeMode.GrowAndShrink
        Me.btnXResourceMonitor.BackColor = System.Drawing.Color.Transparent
        Me.btnXResourceMonitor.ColorTable = DevComponents.DotNetBar.eButtonColor.Magenta
        Me.btnXResourceMonitor.Location = New System.Drawing.Point(368, 7)
        Me.btnXResourceMonitor.Name = "btnXResourceMonitor"
        Me.btnXResourceMonitor.Size = New System.Drawing.Size(143, 32)
        Me.btnXResourceMonitor.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnXResourceMonitor.Symbol = ""
        Me.btnXResourceMonitor.SymbolSet = DevComponents.DotNetBar.eSymbolSet.Material
        Me.btnXResourceMonitor.TabIndex = 18
        Me.btnXResourceMonitor.Text = "Network Processes"
        Me.btnXResourceMonitor.TextAlignment = DevComponents.DotNetBar.eButtonTextAlignment.Left
        '
        'cbNetworkAdapters
        '
        Me.cbNetworkAdapters.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbNetworkAdapters.FormattingEnabled = True
        Me.cbNetworkAdapters.Location = New System.Drawing.Point(11, 13)
        Me.cbNetworkAdapters.Name = "cbNetworkAdapters"
        Me.cbNetworkAdapters.Size = New System.Drawing.Size(349, 23)
        Me.cbNetworkAdapters.TabIndex = 17
        '
        'btnXOptions
        '
        Me.btnXOptions.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXOptions.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXOptions.Location = New System.Drawing.Point(636, 8)
        Me.btnXOptions.Name = "btnXOptions"
        Me.btnXOptions.Size = New System.Drawing.Size(83, 30)
        Me.btnXOptions.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnXOptions.TabIndex = 16
        Me.btnXOptions.Text = "Options"
        '
        'btnXClose
        '
        Me.btnXClose.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXClose.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXClose.Location = New System.Drawing.Point(725, 8)
        Me.btnXClose.Name = "btnXClose"
        Me.btnXClose.Size = New System.Drawing.Size(83, 30)
        Me.btnXClose.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnXClose.TabIndex = 14
        Me.btnXClose.Text = "&Close"
        '
        'frmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.BackColor = System.Drawing.SystemColors.Window
        Me.ClientSize = New System.Drawing.Size(816, 555)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.Panel1)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.ForeColor = System.Drawing.SystemColors.WindowText
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.MaximizeBox = False
        Me.Name = "frmMain"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Plugin.nlm.nasa.gov"
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        CType(Me.Chart1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.epDetails.ResumeLayout(False)
        CType(Me.atDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents timerNetwork As Timer
    Friend WithEvents NotifyIcon1 As NotifyIcon
    Friend WithEvents ContextMenuStrip1 As ContextMenuStrip
    Friend WithEvents tsmiShow As ToolStripMenuItem
    Friend WithEvents tsmiClose As ToolStripMenuItem
    Friend WithEvents tsmiNetworkStatus As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As ToolStripSeparator
    Friend WithEvents Panel1 As Panel
    Friend WithEvents epDetails As DevComponents.DotNetBar.ExpandablePanel
    Friend WithEvents Chart1 As DataVisualization.Charting.Chart
    Friend WithEvents atDetails As DevComponents.AdvTree.AdvTree
    Friend WithEvents chName As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents chValue As DevComponents.AdvTree.ColumnHeader
    Friend WithEvents NodeConnector2 As DevComponents.AdvTree.NodeConnector
    Friend WithEvents ElementStyle2 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents ElementStyle3 As DevComponents.DotNetBar.ElementStyle
    Friend WithEvents tsmiPing As ToolStripMenuItem
    Friend WithEvents tsmiNetsh As ToolStripMenuItem
    Friend WithEvents tsmiRoute As ToolStripMenuItem
    Friend WithEvents tsmiTracert As ToolStripMenuItem
    Friend WithEvents tsmiNSlookup As ToolStripMenuItem
    Friend WithEvents tsmiNetSTAT As ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As ToolStripSeparator
    Friend WithEvents tsmiNetworkDiagnostics As ToolStripMenuItem
    Friend WithEvents tsmiDataUsage As ToolStripMenuItem
    Friend WithEvents tsmiWF As ToolStripMenuItem
    Friend WithEvents lblNetworkStatus As Label
    Friend WithEvents Panel2 As Panel
    Friend WithEvents cbNetworkAdapters As ComboBox
    Friend WithEvents btnXOptions As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXClose As DevComponents.DotNetBar.ButtonX
    Friend WithEvents tsmiArp As ToolStripMenuItem
    Friend WithEvents tsmiIpconfig As ToolStripMenuItem
    Friend WithEvents btnXResourceMonitor As DevComponents.DotNetBar.ButtonX

End Class
