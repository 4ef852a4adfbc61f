Imports System.Globalization
Imports System.IO

Public Class StartTests
    Inherits ProgramTest

    <Test>
    Public Sub StartShowsInitializingThenTitledWindowListingAdapters()
        form = StartProgram()
        Assert.That(InitializingSeen, [Is].True)
        Assert.That(OpenForms().OfType(Of W10MPCL.frmInitializing)(), [Is].Empty)
        Assert.That(OnUi(form, Function() form.Text), [Is].EqualTo("Network Monitor 1.0"))
        Assert.That(OnUi(form, Function() form.Visible AndAlso form.WindowState = FormWindowState.Normal), [Is].True)
        ' GetItemText gives the text the combo box shows, whatever type of object each item is.
        Dim names As String() = OnUi(form, Function() form.cbNetworkAdapters.Items.Cast(Of Object)().Select(Function(i) form.cbNetworkAdapters.GetItemText(i)).ToArray())
        Assert.That(names, Does.Contain("nm0").And.Contain("nm1"))
    End Sub

    <TestCase(False), TestCase(True)>
    Public Sub LogonStartIsMinimizedWithoutInitializingAndToTrayWithMinToTray(minToTray As Boolean)
        Module_Config.MinToTray = minToTray
        ' SilentStart is the same argument that the logon task created in OptionsTests passes.
        form = StartProgram("SilentStart")
        Assert.That(Module_Main.blnStartByTask, [Is].True)
        Assert.That(InitializingSeen, [Is].False)
        Assert.That(OnUi(form, Function() form.ShowInTaskbar), [Is].False)
        ' With MinToTray the window is hidden and only the tray icon is shown. Without it the
        ' window stays visible but is left out of the taskbar.
        Assert.That(OnUi(form, Function() form.Visible), [Is].EqualTo(Not minToTray))
        Assert.That(OnUi(form, Function() form.NotifyIcon1.Visible), [Is].EqualTo(minToTray))
        ' Minimized or hidden: Mono reads a window made minimized as Normal.
        Assert.That(Mapped(form), [Is].False, "the X server shows no window")
        ' One tick runs while the window is minimized or hidden. In the tray case, the Show menu
        ' item must then map the window again.
        NextTick(form)
        If minToTray Then
            OnUi(form, Sub() form.tsmiShow.PerformClick())
            WaitFor(Function() Mapped(form), 5)
            NextTick(form)
        End If
    End Sub

    <Test>
    Public Sub MinimizingHidesToTrayAndShowBringsWindowBack()
        Module_Config.MinToTray = True
        form = StartProgram()
        ' Items(1) selects the second listed adapter, not the one selected by default.
        Dim second As String = OnUi(form, Function() form.cbNetworkAdapters.GetItemText(form.cbNetworkAdapters.Items(1)))
        SelectAdapter(form, second)
        NextTick(form)
        ' Frames sent out of nm0 arrive at its peer nm1, so the counters of both ends move.
        Net.Send("nm0", 3000, 3000)
        NextTick(form)
        OnUi(form, Sub() form.WindowState = FormWindowState.Minimized)
        ' The window is hidden some time after the minimize rather than during it. The fixed
        ' pause, followed by polling, gives that time to happen.
        Threading.Thread.Sleep(1000)
        WaitFor(Function() Not OnUi(form, Function() form.Visible), 5)
        Assert.That(OnUi(form, Function() form.NotifyIcon1.Visible), [Is].True)

        OnUi(form, Sub() form.tsmiShow.PerformClick())
        Assert.That(OnUi(form, Function() form.Visible AndAlso form.ShowInTaskbar), [Is].True)
        Assert.That(OnUi(form, Function() form.WindowState), [Is].EqualTo(FormWindowState.Normal))
        Assert.That(OnUi(form, Function() form.NotifyIcon1.Visible), [Is].False)
        ' The selected adapter, the live rate in the legend, the menu held in the private field
        ' objCMButtonItem and the detail tree must all come back unchanged after hide and show.
        Assert.That(OnUi(form, Function() form.cbNetworkAdapters.Text), [Is].EqualTo(second))
        Assert.That(LegendCell(form, 1, 3), [Is].Not.EqualTo("0 B/s"))
        Assert.That(OnUi(form, Function() DirectCast(Field(form, "objCMButtonItem"), DevComponents.DotNetBar.ButtonItem).SubItems.Count), [Is].EqualTo(2))
        Assert.That(OnUi(form, Function() form.atDetails.Nodes.Count), [Is].GreaterThan(0))
    End Sub

    <Test>
    Public Sub MovedWindowIsPutBackOnNextStart()
        form = StartProgram()
        ' The new location must be stored when the program stops, and set again when it starts the
        ' next time.
        OnUi(form, Sub() form.Location = New Point(140, 90))
        StopProgram(form)
        form = StartProgram()
        Assert.That(OnUi(form, Function() form.Location), [Is].EqualTo(New Point(140, 90)))
    End Sub

    <Test>
    Public Sub OtherLanguageTakesItsNumberedTexts()
        ' A language file holds lines of the form number=text. The test expects that the de-DE UI
        ' culture makes the program read German.txt.
        Dim folder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Languages")
        Directory.CreateDirectory(folder)
        File.WriteAllLines(Path.Combine(folder, "German.txt"), {"2772=Netzwerkmonitor", "136=Optionen", "1613=Anzeigen", "1243=Bandbreite", "2773=Empfangen", "216=Schnittstelle", "331=Wert", "818=Namensserver"})
        UICulture = New CultureInfo("de-DE")
        Try
            form = StartProgram()
        Finally
            UICulture = Nothing
            Directory.Delete(folder, True)
        End Try
        ' Only the number 2772 is replaced; the version suffix is still appended.
        Assert.That(OnUi(form, Function() form.Text), [Is].EqualTo("Netzwerkmonitor 1.0"))
        Assert.That(OnUi(form, Function() form.btnXOptions.Text), [Is].EqualTo("Optionen"))
        Assert.That(OnUi(form, Function() form.tsmiShow.Text), [Is].EqualTo("Anzeigen"))
        Assert.That(OnUi(form, Function() form.chValue.Text), [Is].EqualTo("Wert"))
        Assert.That(LegendCell(form, 0, 0), [Is].EqualTo("Bandbreite"))
        Assert.That(LegendCell(form, 1, 1), [Is].EqualTo("Empfangen"))
        Assert.That(OnUi(form, Function() form.atDetails.Nodes(0).Text), [Is].EqualTo("Schnittstelle"))
        ' Entry 818 replaces the DNS label in the detail tree.
        Assert.That(OnUi(form, Function() form.atDetails.Nodes.Cast(Of DevComponents.AdvTree.Node)().Select(Function(n) n.Text)), Has.No.Member("DNS"))
        ' Texts that the file lacks stay English.
        Assert.That(OnUi(form, Function() form.btnXClose.Text), [Is].EqualTo("&Close"))
    End Sub
End Class
