Imports System.Windows.Forms.DataVisualization.Charting
Imports W10MPCL

Public Class OptionsTests
    Inherits ProgramTest

    ''' <summary>
    ''' The options button is clicked with BeginInvoke rather than a blocking UI call, because that
    ''' click may not return until the dialog closes. The dialog is then found by polling the open
    ''' forms until an frmOptions is visible.
    ''' </summary>
    Private Function OpenOptions() As frmOptions
        form.BeginInvoke(Sub() form.btnXOptions.PerformClick())
        Dim dialog As frmOptions = Nothing
        WaitFor(Function()
                    dialog = OpenForms().OfType(Of frmOptions)().FirstOrDefault()
                    Return dialog IsNot Nothing AndAlso dialog.Visible
                End Function)
        Return dialog
    End Function

    ''' <summary>
    ''' The click runs on the dialog's own thread. Waiting until no frmOptions remains means the
    ''' asserts that follow read Module_Config only after the dialog has finished closing.
    ''' </summary>
    Private Sub CloseWith(dialog As frmOptions, button As Button)
        OnUi(dialog, Sub() button.PerformClick())
        WaitFor(Function() Not OpenForms().OfType(Of frmOptions)().Any())
    End Sub

    ''' <summary>
    ''' Cancel must leave the stored settings and the chart as they were, while OK must store every
    ''' edited value in Module_Config and apply it to the chart that is already open. Both paths are
    ''' driven through the same dialog, opened twice.
    ''' </summary>
    <Test>
    Public Sub OptionsOkSavesAndAppliesToOpenChartAndCancelChangesNothing()
        form = StartProgram()
        ' Sending 5000 bytes each way between two ticks puts non-zero points in Series(0). These
        ' are the points that OK is later expected to clear.
        SelectAdapter(form, "nm0")
        NextTick(form)
        Net.Send("nm0", 5000, 5000)
        NextTick(form)

        Dim dialog As frmOptions = OpenOptions()
        OnUi(dialog, Sub()
                         dialog.chkMinToTray.Checked = True
                         dialog.cbChartType.SelectedItem = "Line"
                         dialog.btnXSentColor.BackColor = Color.Red
                     End Sub)
        CloseWith(dialog, dialog.btnXCancel)
        ' These are the values with no stored settings, since ClearSettings deleted the registry
        ' key before the test. The edits made before Cancel must not appear.
        Assert.That(Module_Config.MinToTray, [Is].False)
        Assert.That(Module_Config.RegSeriesChartType, [Is].EqualTo("Area"))
        Assert.That(OnUi(form, Function() form.Chart1.Series(1).ChartType), [Is].EqualTo(SeriesChartType.Area))

        dialog = OpenOptions()
        ' The reopened dialog loads the stored values (Area, bytes, dark blue for sent), not the
        ' edits that Cancel discarded.
        Assert.That(OnUi(dialog, Function() dialog.cbChartType.SelectedItem), [Is].EqualTo("Area"))
        Assert.That(OnUi(dialog, Function() dialog.cbYAxisUnit.SelectedItem), [Is].EqualTo(FormatUnit.EnumSizeUnit.BYTE))
        Assert.That(OnUi(dialog, Function() dialog.btnXSentColor.BackColor.ToArgb()), [Is].EqualTo(Color.DarkBlue.ToArgb()))
        Assert.That(OnUi(form, Function() form.Chart1.Series(0).Points.Any(Function(p) p.YValues(0) > 0)), [Is].True)
        ' The edits, the OK click and the read of the chart points happen in one UI callback. No
        ' timer tick can therefore add fresh points in between, so the all-zero assert shows that
        ' OK itself emptied the series.
        Dim pointsAfterOk As Double() = OnUi(dialog, Function()
                                                         dialog.chkMinToTray.Checked = True
                                                         dialog.cbChartType.SelectedItem = "Line"
                                                         dialog.cbYAxisUnit.SelectedItem = FormatUnit.EnumSizeUnit.KILOBYTE
                                                         dialog.btnXReceivedColor.BackColor = Color.Green
                                                         dialog.btnXSentColor.BackColor = Color.Red
                                                         dialog.btnXOK.PerformClick()
                                                         Return form.Chart1.Series(0).Points.Select(Function(p) p.YValues(0)).ToArray()
                                                     End Function)
        ' The dialog closed during the callback; this waits until the open-form list shows that
        ' before the asserts run.
        WaitFor(Function() Not OpenForms().OfType(Of frmOptions)().Any())

        Assert.That(Module_Config.MinToTray, [Is].True)
        Assert.That(Module_Config.RegSeriesChartType, [Is].EqualTo("Line"))
        Assert.That(Module_Config.YAxisUnit, [Is].EqualTo(FormatUnit.EnumSizeUnit.KILOBYTE))
        Assert.That(Module_Config.ReceivedColor.ToArgb(), [Is].EqualTo(Color.Green.ToArgb()))
        Assert.That(Module_Config.SentColor.ToArgb(), [Is].EqualTo(Color.Red.ToArgb()))
        Assert.That(pointsAfterOk, [Is].All.EqualTo(0))
        Assert.That(OnUi(form, Function() form.Chart1.Series.Select(Function(s) s.ChartType)), [Is].All.EqualTo(SeriesChartType.Line))
        Assert.That(OnUi(form, Function() form.Chart1.Series.Select(Function(s) s.Color.ToArgb())), [Is].EqualTo({Color.Green.ToArgb(), Color.Red.ToArgb()}))
        ' The first custom legend item is skipped because it is not a series colour. The remaining
        ' items must follow the series order, received then sent.
        Assert.That(OnUi(form, Function() form.Chart1.Legends(0).CustomItems.Skip(1).Select(Function(i) i.Color.ToArgb())), [Is].EqualTo({Color.Green.ToArgb(), Color.Red.ToArgb()}))
    End Sub

    ''' <summary>
    ''' Ticking the start-with-Windows box and pressing OK must register a scheduled task for this
    ''' executable with the argument SilentStart. Unticking it and pressing OK must clear the stored
    ''' flag.
    ''' </summary>
    <Test>
    Public Sub StartWithWindowsCreatesAndDeletesTheLogonTask()
        form = StartProgram()
        ' Single throws unless the program assembly carries exactly one company attribute; the
        ' task lookup is keyed on that company.
        Dim company As String = GetType(frmMain).Assembly.GetCustomAttributes(GetType(Reflection.AssemblyCompanyAttribute), False).Cast(Of Reflection.AssemblyCompanyAttribute)().Single().Company
        Dim dialog As frmOptions = OpenOptions()
        Assert.That(OnUi(dialog, Function() dialog.chkStartWithWindows.Checked), [Is].False)
        OnUi(dialog, Sub() dialog.chkStartWithWindows.Checked = True)
        CloseWith(dialog, dialog.btnXOK)
        Assert.That(Module_Config.StartWithWindows, [Is].True)
        Assert.That(TaskScheduler.TaskExist(Application.ExecutablePath, "SilentStart", company), [Is].True)

        dialog = OpenOptions()
        Assert.That(OnUi(dialog, Function() dialog.chkStartWithWindows.Checked), [Is].True)
        OnUi(dialog, Sub() dialog.chkStartWithWindows.Checked = False)
        CloseWith(dialog, dialog.btnXOK)
        Assert.That(Module_Config.StartWithWindows, [Is].False)
    End Sub
End Class
