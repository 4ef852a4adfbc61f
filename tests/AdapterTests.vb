Imports System.Net.NetworkInformation
Imports DevComponents.AdvTree

''' <summary>
''' Tests of the adapter list and the details panel; each test starts the program afresh with
''' StartProgram and reads the UI only through OnUi.
''' </summary>
Public Class AdapterTests
    Inherits ProgramTest

    <Test>
    Public Sub ComboListsEthernetAdaptersAndChoosingAnotherRestartsSampling()
        form = StartProgram()
        Dim all As NetworkInterface() = NetworkInterface.GetAllNetworkInterfaces()
        ' Each expected item pairs an adapter's description with its index in the whole
        ' GetAllNetworkInterfaces array, so the combo's values must be those indexes and not
        ' positions among the Ethernet adapters alone.
        Dim expected = all.Where(Function(n) n.NetworkInterfaceType = NetworkInterfaceType.Ethernet).Select(Function(n) n.Description & "=" & Array.IndexOf(all, n)).ToArray()
        Dim listed As String() = OnUi(form, Function() form.cbNetworkAdapters.Items.Cast(Of Object)().Select(Function(i) CStr(form.cbNetworkAdapters.GetItemText(i) & "=" & CObj(i).Value)).ToArray())
        Assert.That(listed, [Is].EqualTo(expected))
        Dim first As String = all.First(Function(n) n.NetworkInterfaceType = NetworkInterfaceType.Ethernet AndAlso n.OperationalStatus = OperationalStatus.Up).Description
        Assert.That(OnUi(form, Function() form.cbNetworkAdapters.Text), [Is].EqualTo(first))

        ' The tick before sending makes the 3000 bytes fall between two samples, so the legend
        ' figure checked next cannot stay at zero.
        NextTick(form)
        Net.Send("nm0", 3000, 3000)
        NextTick(form)
        Assert.That(LegendCell(form, 1, 3), [Is].Not.EqualTo("0 B/s"))
        Dim other As String = If(first = "nm0", "nm1", "nm0")
        Dim oldThread As Threading.Thread = Field(form, "getDataThread")
        ' OnUi waits until the selection has been handled, so the old sampling thread must already
        ' have ended when it returns.
        SelectAdapter(form, other)

        Assert.That(oldThread.IsAlive, [Is].False)
        Assert.That(Field(form, "getDataThread"), [Is].Not.SameAs(oldThread))
        Assert.That(OnUi(form, Function() form.Chart1.Titles(0).Text), [Is].EqualTo(other))
        NextTick(form)
        ' Nothing is sent on the new adapter, so both rows must read zero after its first sample,
        ' with nothing carried over from the old adapter.
        Assert.That(LegendCell(form, 1, 3), [Is].EqualTo("0 B/s"))
        Assert.That(LegendCell(form, 2, 3), [Is].EqualTo("0 B/s"))
    End Sub

    <Test>
    Public Sub WithNoAdapterUpTheFirstListedIsChosen()
        ' With both test adapters down before the start, the first listed adapter is expected as
        ' the fallback choice.
        Net.Run("ip", "link set nm0 down")
        Net.Run("ip", "link set nm1 down")
        Try
            form = StartProgram()
            Assert.That(OnUi(form, Function() form.cbNetworkAdapters.SelectedIndex), [Is].EqualTo(0))
            Assert.That(OnUi(form, Function() form.Chart1.Titles(0).Text), [Is].EqualTo(OnUi(form, Function() form.cbNetworkAdapters.Text)))
            NextTick(form)
        Finally
            ' Pair 0 is deleted and made anew rather than brought up again, so later tests find it
            ' as first created even when an assertion failed.
            Net.DeletePair(0)
            Net.CreatePair(0)
        End Try
    End Sub

    Private Function Rows() As String()
        Return OnUi(form, Function() form.atDetails.Nodes.Cast(Of Node)().Select(Function(n) String.Join(" | ", n.Cells.Select(Function(c) c.Text))).ToArray())
    End Function

    <Test>
    Public Sub DetailsPanelOpensOnTitleClickListsRowsAndClosesOnChartClick()
        form = StartProgram()
        SelectAdapter(form, "nm0")
        Assert.That(OnUi(form, Function() form.epDetails.Expanded OrElse form.atDetails.Visible), [Is].False)
        Click(form.epDetails, 10, 100)
        Assert.That(OnUi(form, Function() form.epDetails.Expanded AndAlso form.atDetails.Visible), [Is].True)
        Assert.That(OnUi(form, Function() form.epDetails.Width), [Is].EqualTo(511))

        ' Every row has its value: the WMI rows are left out, as Mono has no WMI.
        Dim expected As String() = {"Network interface | nm0", "Id | nm0", "Bandwidth | 1 mbps", "MAC | " & Net.Mac("nm0").Replace(":", "-"),
            "IP | 10.9.0.1", "Mask | 255.255.255.0", "Mtu | 1500", "Gateway | 10.9.0.2"}
        ' Only the leading rows are fixed; every row after them must be a DNS row, however many
        ' the system lists.
        Assert.That(Rows().Take(expected.Length), [Is].EqualTo(expected))
        Assert.That(Rows().Skip(expected.Length), [Is].All.StartsWith("DNS | "))

        Click(form.Chart1, 300, 300)
        Assert.That(OnUi(form, Function() form.epDetails.Expanded OrElse form.atDetails.Visible), [Is].False)
    End Sub

    <Test>
    Public Sub RightClickOnRowCopiesSelectedRowOrAllRows()
        form = StartProgram()
        OnUi(form, Sub() form.epDetails.Expanded = True)
        Dim y As Integer = OnUi(form, Function() form.atDetails.Font.Height * 3)
        ' Button 3 is xdotool's right button, and the right click must select the row under the
        ' pointer before a menu item is clicked.
        Click(form.atDetails, 40, y, 3)
        Dim selected As Node = OnUi(form, Function() form.atDetails.SelectedNode)
        Assert.That(selected, [Is].Not.Null)
        ' The item 12 pixels below the pointer is expected to copy the selected row as "name :
        ' value", and the one 34 pixels below to copy every row.
        Click(form.atDetails, 70, y + 12)
        ' The clipboard is read on the UI thread, which Harness starts as STA, as the Windows
        ' Forms Clipboard requires.
        Assert.That(OnUi(form, Function() Clipboard.GetText()), [Is].EqualTo(selected.Text & " : " & selected.Cells(1).Text))

        Click(form.atDetails, 40, y, 3)
        Click(form.atDetails, 70, y + 34)
        Dim all As String = String.Join(vbCrLf, Rows().Select(Function(r) r.Replace(" | ", " : ")))
        Assert.That(OnUi(form, Function() Clipboard.GetText()), [Is].EqualTo(all))
    End Sub
End Class
