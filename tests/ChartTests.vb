Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Net.NetworkInformation
Imports W10MPCL

''' <summary>
''' Tests of how samples of nm0 are plotted, shown in the legend and mirrored by the tray icon.
''' </summary>
Public Class ChartTests
    Inherits ProgramTest

    Private Function LastY(series As Integer) As Double
        ' Series 0 holds received rates and series 1 sent rates, as the tests below read them.
        Return OnUi(form, Function() form.Chart1.Series(series).Points.Last().YValues(0))
    End Function

    ''' <summary>Sends received and sent bytes between two samples, and waits for the second.</summary>
    Private Sub SampleWith(received As Integer, sent As Integer)
        ' The asserts take the bytes sent between these two samples as that interval's rate.
        NextTick(form)
        Net.Send("nm0", received, sent)
        NextTick(form)
    End Sub

    Private Sub StartOnNm0()
        form = StartProgram()
        SelectAdapter(form, "nm0")
        ' One sample on nm0 after choosing it, so the first SampleWith measures from nm0 alone.
        NextTick(form)
    End Sub

    <Test>
    Public Sub ChartPlotsRatesTitlesAndLegendOfChosenAdapter()
        StartOnNm0()
        SampleWith(10000, 5000)
        Assert.That(LastY(0), [Is].EqualTo(10000))
        Assert.That(LastY(1), [Is].EqualTo(5000))
        Assert.That(OnUi(form, Function() form.Chart1.Series(0).Points.Select(Function(p) p.XValue)), [Is].EqualTo(Enumerable.Range(0, 61)))
        Assert.That(OnUi(form, Function() form.Chart1.Titles.Select(Function(t) t.Text)), [Is].EqualTo({"nm0", "Interface : 1 mbps"}))
        Assert.That(OnUi(form, Function() form.Chart1.ChartAreas(0).AxisY.Title), [Is].EqualTo("BYTE"))
        ' The legend steps by 1024: 10000 / 1024 = 9.765 gives "9.77 KB/s", and 5000 / 1024 gives
        ' 4.88.
        Assert.That(LegendCell(form, 1, 2), [Is].EqualTo("9.77 KB/s"))
        Assert.That(LegendCell(form, 2, 3), [Is].EqualTo("4.88 KB/s"))
        ' The total cell must match FormatBytes of nm0's whole rx_bytes counter, not just the
        ' bytes sent by this test.
        Dim total As String() = FormatUnit.FormatBytes(Net.Counter("nm0", "rx_bytes"))
        Assert.That(LegendCell(form, 1, 4), [Is].EqualTo(total(0) & " " & total(1)))
        Assert.That(LegendCell(form, 1, 5), Does.EndWith("/s"))
    End Sub

    <Test>
    Public Sub KilobyteAndMegabyteUnitsPlotRoundedRates()
        StartOnNm0()
        Module_Config.YAxisUnit = FormatUnit.EnumSizeUnit.KILOBYTE
        ' 20 × 1024 + 300 = 20780 bytes, or 20.29 KB, so both the plotted point and the legend
        ' must show it rounded to 20; the unit set from this thread takes effect with the next
        ' sample.
        SampleWith(20 * 1024 + 300, 0)
        Assert.That(LastY(0), [Is].EqualTo(20))
        Assert.That(LegendCell(form, 1, 2), [Is].EqualTo("20 KB/s"))
        Assert.That(OnUi(form, Function() form.Chart1.ChartAreas(0).AxisY.Title), [Is].EqualTo("KILOBYTE"))

        Module_Config.YAxisUnit = FormatUnit.EnumSizeUnit.MEGABYTE
        SampleWith(0, 2 * 1024 * 1024)
        Assert.That(LastY(1), [Is].EqualTo(2))
        Assert.That(LegendCell(form, 2, 2), [Is].EqualTo("2 MB/s"))
    End Sub

    <Test>
    Public Sub CounterThatFallsBackIsCarriedIntoAccumulated()
        ' A second adapter keeps the network available while nm0 is made anew.
        Net.CreatePair(2)
        Try
            StartOnNm0()
            SampleWith(5000, 0)
            Dim before As Long = Net.Counter("nm0", "rx_bytes")
            ' Making nm0 anew restarts its counter below the value the program last read.
            Net.DeletePair(0)
            Net.CreatePair(0)
            NextTick(form)
            ' The total is expected to keep the old counter's bytes and add the new counter's,
            ' while the interval across the fall plots 0.
            Dim total As String() = FormatUnit.FormatBytes(before + Net.Counter("nm0", "rx_bytes"))
            Assert.That(LegendCell(form, 1, 4), [Is].EqualTo(total(0) & " " & total(1)))
            Assert.That(LastY(0), [Is].EqualTo(0))
        Finally
            Net.DeletePair(2)
        End Try
    End Sub

    <Test>
    Public Sub TrayIconLevelFollowsCombinedRateAgainstBandwidth()
        ' Speed is 1 Mbit/s under Mono: 125,000 bytes a second, in quarters of 31,250.
        StartOnNm0()
        ' Each step is (received, sent, icon), and received and sent are summed against quarters
        ' of the bandwidth: 31249 stays at level 1, 15625 + 15625 = 31250 reaches level 2, 93749
        ' stays at level 3 and 93750 reaches level 4, so a boundary value takes the higher level
        ' and only zero gives level 0.
        Dim steps = {(0, 0, "icoLevel0"), (31249, 0, "icoLevel1"), (15625, 15625, "icoLevel2"),
                     (62500, 0, "icoLevel3"), (93749, 0, "icoLevel3"), (0, 93750, "icoLevel4")}
        For Each s In steps
            SampleWith(s.Item1, s.Item2)
            Assert.That(TrayIcon(form), [Is].EqualTo(s.Item3), s.ToString())
        Next
    End Sub

    <Test>
    Public Sub NetworkLossPausesSamplingAndItsReturnResumes()
        StartOnNm0()
        ' Mono reports a route change with the network still there. Handlers run in order and
        ' an exception stops the rest, so this later one counts only when frmMain's ran through.
        Dim answered As Integer = 0
        Dim counter As NetworkAvailabilityChangedEventHandler = Sub(sender, e) answered += 1
        AddHandler NetworkChange.NetworkAvailabilityChanged, counter
        Try
            ' A new route makes Mono raise the event while the network stays, and the counter
            ' answering shows that frmMain's handler ran through.
            Net.Run("ip", "route add 10.9.8.0/24 dev nm0")
            WaitFor(Function() answered > 0, 5)
        Finally
            RemoveHandler NetworkChange.NetworkAvailabilityChanged, counter
        End Try
        NextTick(form)

        Dim changedOn As Threading.Thread = Nothing
        ' The thread that changes the label's visibility is recorded; it must be the UI thread, so
        ' the availability change has to be handed to that thread.
        AddHandler form.lblNetworkStatus.VisibleChanged, Sub() changedOn = Threading.Thread.CurrentThread
        ' With nm1 down and nm0 stripped of its addresses, the test expects the program to report
        ' that no network is left.
        Net.Run("ip", "link set nm1 down")
        Net.Run("ip", "addr flush dev nm0")
        WaitFor(Function() OnUi(form, Function() form.lblNetworkStatus.Visible), 10)
        Assert.That(changedOn, [Is].SameAs(OnUi(form, Function() Threading.Thread.CurrentThread)))
        Assert.That(OnUi(form, Function() form.lblNetworkStatus.Text), [Is].EqualTo("No Internet connection"))
        Assert.That(OnUi(form, Function() form.Chart1.Visible), [Is].False)
        Assert.That(TrayIcon(form), [Is].EqualTo("icoInvalidNetwork"))
        Dim paused As Object = OnUi(form, Function() form.Chart1.Series(0).Points.Last())
        ' No new point within 2.5 seconds shows that sampling is paused, not just hidden.
        Threading.Thread.Sleep(2500)
        Assert.That(OnUi(form, Function() form.Chart1.Series(0).Points.Last()), [Is].SameAs(paused))

        Net.DeletePair(0)
        Net.CreatePair(0)
        ' Making pair 0 anew brings the network back, and the label must then hide and sampling
        ' resume.
        WaitFor(Function() Not OnUi(form, Function() form.lblNetworkStatus.Visible), 10)
        Assert.That(OnUi(form, Function() form.Chart1.Visible), [Is].True)
        NextTick(form)
    End Sub
End Class
