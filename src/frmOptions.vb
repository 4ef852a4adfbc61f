Imports W10MPCL

Public Class frmOptions
    ''' <summary>The open main window, set by its Load; the dialog shown is a new instance.</summary>
    Public Shared o_frmMain As frmMain

    Private Sub frmOptions_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        chkStartWithWindows.Checked = Module_Config.StartWithWindows
        chkMinToTray.Checked = Module_Config.MinToTray
        cbChartType.Items.AddRange([Enum].GetNames(GetType(ChartTypes)))
        cbChartType.SelectedItem = Module_Config.RegSeriesChartType
        ' Only the units that ImportDataMethod plots.
        cbYAxisUnit.Items.AddRange({FormatUnit.EnumSizeUnit.BYTE, FormatUnit.EnumSizeUnit.KILOBYTE, FormatUnit.EnumSizeUnit.MEGABYTE})
        cbYAxisUnit.SelectedItem = Module_Config.YAxisUnit
        btnXReceivedColor.BackColor = Module_Config.ReceivedColor
        btnXSentColor.BackColor = Module_Config.SentColor
    End Sub

    Private Sub btnXColor_Click(sender As Object, e As EventArgs) Handles btnXReceivedColor.Click, btnXSentColor.Click
        Dim colorButton As Control = DirectCast(sender, Control)
        ColorDialog1.Color = colorButton.BackColor
        If ColorDialog1.ShowDialog(Me) = DialogResult.OK Then
            colorButton.BackColor = ColorDialog1.Color
        End If
    End Sub

    Private Sub btnXOK_Click(sender As Object, e As EventArgs) Handles btnXOK.Click
        ' The logon task is only created or deleted when the choice changes.
        If chkStartWithWindows.Checked <> Module_Config.StartWithWindows Then
            Module_Config.StartWithWindows = chkStartWithWindows.Checked
        End If
        Module_Config.MinToTray = chkMinToTray.Checked
        Module_Config.RegSeriesChartType = cbChartType.SelectedItem
        ' Points already plotted in the old unit are not mixed with new ones.
        Dim unitChanged As Boolean = cbYAxisUnit.SelectedItem <> Module_Config.YAxisUnit
        Module_Config.YAxisUnit = cbYAxisUnit.SelectedItem
        Module_Config.ReceivedColor = btnXReceivedColor.BackColor
        Module_Config.SentColor = btnXSentColor.BackColor

        o_frmMain.SetChartTypeColor()
        If unitChanged Then
            o_frmMain.ResetPointValues()
        End If
        DialogResult = DialogResult.OK
    End Sub
End Class
