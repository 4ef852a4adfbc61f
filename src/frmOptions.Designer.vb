<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Me.chkStartWithWindows = New System.Windows.Forms.CheckBox()
        Me.chkMinToTray = New System.Windows.Forms.CheckBox()
        Me.lblChartType = New System.Windows.Forms.Label()
        Me.cbChartType = New System.Windows.Forms.ComboBox()
        Me.lblYAxisUnit = New System.Windows.Forms.Label()
        Me.cbYAxisUnit = New System.Windows.Forms.ComboBox()
        Me.lblReceivedColor = New System.Windows.Forms.Label()
        Me.btnXReceivedColor = New DevComponents.DotNetBar.ButtonX()
        Me.lblSentColor = New System.Windows.Forms.Label()
        Me.btnXSentColor = New DevComponents.DotNetBar.ButtonX()
        Me.btnXOK = New DevComponents.DotNetBar.ButtonX()
        Me.btnXCancel = New DevComponents.DotNetBar.ButtonX()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        Me.SuspendLayout()
        '
        'chkStartWithWindows
        '
        Me.chkStartWithWindows.AutoSize = True
        Me.chkStartWithWindows.Location = New System.Drawing.Point(16, 16)
        Me.chkStartWithWindows.Name = "chkStartWithWindows"
        Me.chkStartWithWindows.Size = New System.Drawing.Size(160, 20)
        Me.chkStartWithWindows.TabIndex = 0
        Me.chkStartWithWindows.Text = "Start with Windows"
        '
        'chkMinToTray
        '
        Me.chkMinToTray.AutoSize = True
        Me.chkMinToTray.Location = New System.Drawing.Point(16, 44)
        Me.chkMinToTray.Name = "chkMinToTray"
        Me.chkMinToTray.Size = New System.Drawing.Size(160, 20)
        Me.chkMinToTray.TabIndex = 1
        Me.chkMinToTray.Text = "Minimize to tray"
        '
        'lblChartType
        '
        Me.lblChartType.Location = New System.Drawing.Point(16, 80)
        Me.lblChartType.Name = "lblChartType"
        Me.lblChartType.Size = New System.Drawing.Size(120, 23)
        Me.lblChartType.Text = "Chart type"
        Me.lblChartType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbChartType
        '
        Me.cbChartType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbChartType.Location = New System.Drawing.Point(144, 80)
        Me.cbChartType.Name = "cbChartType"
        Me.cbChartType.Size = New System.Drawing.Size(160, 23)
        Me.cbChartType.TabIndex = 2
        '
        'lblYAxisUnit
        '
        Me.lblYAxisUnit.Location = New System.Drawing.Point(16, 112)
        Me.lblYAxisUnit.Name = "lblYAxisUnit"
        Me.lblYAxisUnit.Size = New System.Drawing.Size(120, 23)
        Me.lblYAxisUnit.Text = "Y-axis unit"
        Me.lblYAxisUnit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cbYAxisUnit
        '
        Me.cbYAxisUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbYAxisUnit.Location = New System.Drawing.Point(144, 112)
        Me.cbYAxisUnit.Name = "cbYAxisUnit"
        Me.cbYAxisUnit.Size = New System.Drawing.Size(160, 23)
        Me.cbYAxisUnit.TabIndex = 3
        '
        'lblReceivedColor
        '
        Me.lblReceivedColor.Location = New System.Drawing.Point(16, 148)
        Me.lblReceivedColor.Name = "lblReceivedColor"
        Me.lblReceivedColor.Size = New System.Drawing.Size(120, 23)
        Me.lblReceivedColor.Text = "Received colour"
        Me.lblReceivedColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnXReceivedColor
        '
        Me.btnXReceivedColor.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXReceivedColor.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXReceivedColor.Location = New System.Drawing.Point(144, 146)
        Me.btnXReceivedColor.Name = "btnXReceivedColor"
        Me.btnXReceivedColor.Size = New System.Drawing.Size(160, 27)
        Me.btnXReceivedColor.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnXReceivedColor.TabIndex = 4
        '
        'lblSentColor
        '
        Me.lblSentColor.Location = New System.Drawing.Point(16, 184)
        Me.lblSentColor.Name = "lblSentColor"
        Me.lblSentColor.Size = New System.Drawing.Size(120, 23)
        Me.lblSentColor.Text = "Sent colour"
        Me.lblSentColor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnXSentColor
        '
        Me.btnXSentColor.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXSentColor.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXSentColor.Location = New System.Drawing.Point(144, 182)
        Me.btnXSentColor.Name = "btnXSentColor"
        Me.btnXSentColor.Size = New System.Drawing.Size(160, 27)
        Me.btnXSentColor.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnXSentColor.TabIndex = 5
        '
        'btnXOK
        '
        Me.btnXOK.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXOK.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXOK.Location = New System.Drawing.Point(132, 228)
        Me.btnXOK.Name = "btnXOK"
        Me.btnXOK.Size = New System.Drawing.Size(83, 30)
        Me.btnXOK.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnXOK.TabIndex = 6
        Me.btnXOK.Text = "OK"
        '
        'btnXCancel
        '
        Me.btnXCancel.AccessibleRole = System.Windows.Forms.AccessibleRole.PushButton
        Me.btnXCancel.ColorTable = DevComponents.DotNetBar.eButtonColor.Office2007WithBackground
        Me.btnXCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnXCancel.Location = New System.Drawing.Point(221, 228)
        Me.btnXCancel.Name = "btnXCancel"
        Me.btnXCancel.Size = New System.Drawing.Size(83, 30)
        Me.btnXCancel.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        Me.btnXCancel.TabIndex = 7
        Me.btnXCancel.Text = "Cancel"
        '
        'frmOptions
        '
        Me.AcceptButton = Me.btnXOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(96.0!, 96.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Dpi
        Me.CancelButton = Me.btnXCancel
        Me.ClientSize = New System.Drawing.Size(320, 272)
        Me.Controls.Add(Me.chkStartWithWindows)
        Me.Controls.Add(Me.chkMinToTray)
        Me.Controls.Add(Me.lblChartType)
        Me.Controls.Add(Me.cbChartType)
        Me.Controls.Add(Me.lblYAxisUnit)
        Me.Controls.Add(Me.cbYAxisUnit)
        Me.Controls.Add(Me.lblReceivedColor)
        Me.Controls.Add(Me.btnXReceivedColor)
        Me.Controls.Add(Me.lblSentColor)
        Me.Controls.Add(Me.btnXSentColor)
        Me.Controls.Add(Me.btnXOK)
        Me.Controls.Add(Me.btnXCancel)
        Me.Font = New System.Drawing.Font("Microsoft Sans Serif", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(134, Byte))
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents chkStartWithWindows As CheckBox
    Friend WithEvents chkMinToTray As CheckBox
    Friend WithEvents lblChartType As Label
    Friend WithEvents cbChartType As ComboBox
    Friend WithEvents lblYAxisUnit As Label
    Friend WithEvents cbYAxisUnit As ComboBox
    Friend WithEvents lblReceivedColor As Label
    Friend WithEvents btnXReceivedColor As DevComponents.DotNetBar.ButtonX
    Friend WithEvents lblSentColor As Label
    Friend WithEvents btnXSentColor As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXOK As DevComponents.DotNetBar.ButtonX
    Friend WithEvents btnXCancel As DevComponents.DotNetBar.ButtonX
    Friend WithEvents ColorDialog1 As ColorDialog

End Class
