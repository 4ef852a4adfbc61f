' Shows a live traffic chart and a details tree for one physical network adapter, and a tray icon
' whose picture follows the current load. Load checks the environment, fills the adapter combo box
' with the Ethernet and Wi-Fi adapters, and selects one. Each selection rebuilds the details tree
' and the chart, resets every counter and starts a background thread. That thread has
' ImportDataMethod run on the UI thread about once a second. ImportDataMethod samples the
' adapter's IPv4 byte counters, shifts the chart by one point and rewrites the legend and tray
' icon. Network availability events pause and resume the thread, and the menus start system tools.
Imports System.Net
Imports System.Net.NetworkInformation
Imports System.Threading
Imports System.Windows.Forms.DataVisualization.Charting
Imports System.Drawing.Color
Imports System.Management
Imports DevComponents.DotNetBar
Imports DevComponents.AdvTree
Imports W10MPCL

Public Class frmMain
    ''' <summary>
    ''' Stays False until Load has filled the combo box, so SelectedIndexChanged and LocationChanged
    ''' do nothing while the window is being set up. It then keeps a second Load from repeating the
    ''' setup.
    ''' </summary>
    Private initFinished As Boolean
    '//Chart names
    Dim strReceived As String = My.Resources._Received
    Dim strSent As String = My.Resources._Sent
    Dim strInterface As String = My.Resources._Interface
    Dim strCurrentBandWidth As String = My.Resources._CurrentBandWidth
    Dim strCurrent As String = My.Resources._Current
    Dim strMaximum As String = My.Resources._Maximum
    Dim strAccumulated As String = My.Resources._Accumulated
    Dim strMeanRate As String = My.Resources._MeanRate
    Dim strByte As String = My.Resources._Byte
    'epDetails
    Dim strDetailsCopySelectNode As String = My.Resources.DetailsCopySelectNode
    Dim strDetailsCopyAllNodes As String = My.Resources.DetailsCopyAllNodes
    Dim strNetworkInterfaceDetails As String = My.Resources.NetworkInterfaceDetails
    '//atDetails nodes
    Dim strNetworkInterface As String = My.Resources.NetworkInterface
    Dim strIPv4 As String = My.Resources.IPv4
    Dim strNetworkType As String = My.Resources.NetworkType
    Dim strStatus As String = My.Resources.Status
    Dim strLeaseObtained As String = My.Resources.LeaseObtained
    Dim strBandWidth As String = My.Resources.BandWidth
    Dim strMac As String = My.Resources.Mac
    ''' <summary>
    ''' Unlike its neighbours this label starts as a literal, but MultiLanguage still passes it for
    ''' translation.
    ''' </summary>
    Dim strIP As String = "IP"
    Dim strMask As String = My.Resources.Mask
    Dim strGateway As String = My.Resources.Gateway
    Dim strDns As String = My.Resources.Dns
    Dim strNoNetworkInterfaceForCurrentProfileTip As String = My.Resources.NoNetworkInterfaceForCurrentProfileTip
    '//Network Notify Form lblNetworkStatus.text
    Dim strNoInternetConnection As String = My.Resources.No_Internet_connection

    ''' <summary>
    ''' ImportDataMethod picks Level 0 to 4 by the share of the bandwidth in use, and the
    ''' availability handler shows the Invalid icon while the network is down. The Wireless set
    ''' below is used instead whenever isWireless is True.
    ''' </summary>
    Dim icoLevel0 As Icon = My.Resources.Level_0
    Dim icoLevel1 As Icon = My.Resources.Level_1
    Dim icoLevel2 As Icon = My.Resources.Level_2
    Dim icoLevel3 As Icon = My.Resources.Level_3
    Dim icoLevel4 As Icon = My.Resources.Level_4
    Dim icoInvalidNetwork As Icon = My.Resources.InvalidNetwork

    Dim icoWireless0 As Icon = My.Resources.Wireless_0
    Dim icoWireless1 As Icon = My.Resources.Wireless_1
    Dim icoWireless2 As Icon = My.Resources.Wireless_2
    Dim icoWireless3 As Icon = My.Resources.Wireless_3
    Dim icoWireless4 As Icon = My.Resources.Wireless_4
    Dim icoInvalidWireless As Icon = My.Resources.InvalidWireless

    ''' <summary>
    ''' Filled once in Load. The combo box values are indexes into this array, so the array cannot
    ''' be refreshed without refilling the combo box.
    ''' </summary>
    Dim arrNetworkInterface As NetworkInterface()
    Dim currentNetworkInterface As NetworkInterface
    Dim adapterName As String

    ''' <summary>
    ''' Set by GetNetworkInterfaceDetails. It chooses the wired or the wireless icon set in
    ''' ImportDataMethod and in the availability handler.
    ''' </summary>
    Dim isWireless As Boolean

    ''' <summary>
    ''' Environment.TickCount taken when an adapter is selected. The mean rate in the legend divides
    ''' by the whole seconds since then.
    ''' </summary>
    Dim startTime As Long
    'accumulated byte take as 0, when reach the long max value, reset to 0
    Dim accumulatedReceivedByte As Long
    ''' <summary>
    ''' Each accumulated counter grows by the last reading whenever the adapter's counter drops
    ''' below it. The legend's accumulated total is the current counter plus this sum, so the total
    ''' keeps rising across a counter reset.
    ''' </summary>
    Dim accumulatedSentByte As Long
    ''' <summary>
    ''' Counter baselines taken at selection. The mean rate is (current counter - baseline) /
    ''' elapsed seconds, and a counter drop sets the baseline to 0.
    ''' </summary>
    Dim previousReceivedByte As Long
    Dim previousSentByte As Long
    ''' <summary>
    ''' Highest per-second rates in bytes since the last selection. They are never lowered until the
    ''' next selection resets them.
    ''' </summary>
    Dim maxReceivedByteRate As Long
    Dim maxSentByteRate As Long

    'temp values used for tracking recived/sent byte
    Dim lastReceivedByte As Long
    ''' <summary>
    ''' A value of 0 here means there is no earlier sample yet, so the first tick after a reset
    ''' reports a rate of 0 instead of the whole counter.
    ''' </summary>
    Dim lastSentByte As Long
    ''' <summary>
    ''' TickCount of the previous sample, or 0 after a reset.
    ''' </summary>
    Dim lastTime As Long
    'used for obtaining current bandwidth
    Dim currentBandWidthDesc As String
    ''' <summary>
    ''' Holds NetworkInterface.Speed, in bits per second. ImportDataMethod divides it by 8 to
    ''' compare it with byte rates.
    ''' </summary>
    Dim currentBandWidthByte As Long

    ''' <summary>
    ''' Assigned before the data thread starts, because GetData invokes it on every tick.
    ''' </summary>
    Dim myDelegate As ImportData
    Private Delegate Sub ImportData()
    ''' <summary>
    ''' Only one data thread runs at a time: a new selection aborts the old one and waits for it to
    ''' end before starting another.
    ''' </summary>
    Dim getDataThread As Thread

    Dim seriesReceived As Series
    Dim seriesSent As Series
    ''' <summary>
    ''' The chart holds seriesPointNumber + 1 points, X from 0 to 60, matching the X axis range.
    ''' </summary>
    Dim seriesPointNumber As Integer = 60
    ''' <summary>
    ''' These menu items are created in code and placed under objCMButtonItem in Load. The node
    ''' click handler opens that button's popup.
    ''' </summary>
    Private WithEvents biDetailsCopySelectNode As New DevComponents.DotNetBar.ButtonItem
    Private WithEvents biDetailsCopyAllNodes As New DevComponents.DotNetBar.ButtonItem
    Private objContextMenuBar As New ContextMenuBar
    Private objCMButtonItem As New ButtonItem
    ''' <summary>
    ''' Shell used by LaunchCommand for the command-line tools.
    ''' </summary>
    Private CMDFilePath As String = Environment.SystemDirectory & "\cmd.exe"

    Private Sub frmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        ' Mono raises Load again for each new handle (ShowInTaskbar makes one); the window is
        ' set up once.
        If initFinished Then Exit Sub

        ' Gives the options form's default instance a reference back to this window.
        frmOptions.o_frmMain = Me
        ' This runs before the title is built because it may replace Module_Config.appTitle. It
        ' also runs before any of the str fields is read by the chart, legend or tree.
        MultiLanguage()
        Text = Module_Config.appTitle & " " & My.Application.Info.Version.Major & "." & My.Application.Info.Version.Minor

        ' The three checks run in this order: Windows version, a second running instance, then
        ' registration. A failure ends the process at once with End, before any control is set up.
        If Not DetectWindowsVersion.WindowsVersionOK() Then
            End
        End If
        If InstanceRunning.InstanceRunning() Then
            End
        End If
        If Not RegisterPWDOK.RegisteredAndPasswordOK(Me) Then
            End
        End If

        ' SetWindowStatus inside runs while initFinished is still False, so the LocationChanged it
        ' may cause does not write the position straight back.
        SetControlProperty()

        ' The label stays hidden until the availability handler reports a loss.
        lblNetworkStatus.Text = strNoInternetConnection
        lblNetworkStatus.Visible = False
        ' Added only once, because the initFinished guard stops a repeated Load before this point.
        AddHandler NetworkChange.NetworkAvailabilityChanged, AddressOf NetworkChange_NetworkAvailabilityChanged

        objContextMenuBar.Style = DevComponents.DotNetBar.eDotNetBarStyle.OfficeMobile2014
        biDetailsCopySelectNode.Text = strDetailsCopySelectNode
        biDetailsCopyAllNodes.Text = strDetailsCopyAllNodes
        objCMButtonItem.SubItems.Add(biDetailsCopySelectNode)
        objCMButtonItem.SubItems.Add(biDetailsCopyAllNodes)
        objContextMenuBar.Items.Add(objCMButtonItem)


        ' The tray icon shows only while the window is minimized to the tray.
        NotifyIcon1.Visible = False
        Try
            ' Keeps only the part of the title before the first "(" as the tray tooltip. For
            ' example, a title of "Net Monitor (beta) 3.1" gives "Net Monitor", which also drops
            ' the version.
            NotifyIcon1.Text = Text.Split("(")(0).Trim
        Catch ex1 As Exception
            'your title is tooooooooooooooooooooooo long>0<, so only modify 64 chars
        End Try

        ' Indexes into arrNetworkInterface of adapters that are Up, in enumeration order.
        Dim lstIndex As New List(Of Short)
        Dim arr As New ArrayList
        arrNetworkInterface = NetworkInterface.GetAllNetworkInterfaces()
        ' Only Ethernet and Wi-Fi adapters are listed, whatever their status. Only those that are
        ' Up go into lstIndex as candidates for the first selection; with none Up, the first
        ' listed adapter is chosen.
        For i As Integer = 0 To arrNetworkInterface.Length - 1
            'get all physical network interface (Ethernet and Wifi)
            If arrNetworkInterface(i).NetworkInterfaceType = Net.NetworkInformation.NetworkInterfaceType.Ethernet OrElse arrNetworkInterface(i).NetworkInterfaceType = Net.NetworkInformation.NetworkInterfaceType.Wireless80211 Then
                If arrNetworkInterface(i).OperationalStatus = Net.NetworkInformation.OperationalStatus.Up Then
                    lstIndex.Add(i)
                End If
                ' Each entry carries its array index i after " ## ". The code below and
                ' SelectedIndexChanged treat SelectedValue as that index.
                arr.Add(arrNetworkInterface(i).Description & " ## " & i)
            End If
        Next
        ComboBoxSetting.AddDataToComboBox(cbNetworkAdapters, arr)

        epDetails.TitleText = strNetworkInterfaceDetails
        ' Set before the selection below, because the selection handler ignores every call until
        ' this is True.
        initFinished = True


        If cbNetworkAdapters.Items.Count > 0 Then
            If lstIndex.Count > 0 Then cbNetworkAdapters.SelectedValue = lstIndex.Item(0) Else cbNetworkAdapters.SelectedIndex = 0
            ' Called directly so the setup also runs when the assignment above leaves the
            ' selection unchanged and raises no event.
            cbNetworkAdapters_SelectedIndexChanged(Nothing, Nothing)
        Else
            ' With no adapter, the window is made opaque and cannot be minimized. The message then
            ' shows and the form closes, and FormClosed ends the process.
            Opacity = 100
            MinimizeBox = False
            MessageBox.Show(strNoNetworkInterfaceForCurrentProfileTip, Module_Config.appTitle, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Close()
        End If

    End Sub

    ''' <summary>
    ''' Replaces the title, the button and menu texts and the str fields with texts from W10MPCL,
    ''' looked up by numeric id. When the current language is English nothing changes, and the
    ''' resource strings stay.
    ''' </summary>
    Private Sub MultiLanguage()
        If W10MPCL.MultiLanguage.CurrentLanguage = W10MPCL.MultiLanguage.LanguageType.English.ToString Then
            Exit Sub
        End If
        Module_Config.appTitle = W10MPCL.MultiLanguage.AssemblyTitleUpdateLangText(2772)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(btnXOptions, 136)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(btnXClose, 5)
        W10MPCL.MultiLanguage.StringUpdateLangText(strReceived, 2773)
        W10MPCL.MultiLanguage.StringUpdateLangText(strSent, 2774)
        W10MPCL.MultiLanguage.StringUpdateLangText(strInterface, 2775)
        W10MPCL.MultiLanguage.StringUpdateLangText(strCurrentBandWidth, 1243)
        W10MPCL.MultiLanguage.StringUpdateLangText(strCurrent, 6)
        W10MPCL.MultiLanguage.StringUpdateLangText(strMaximum, 2776)
        W10MPCL.MultiLanguage.StringUpdateLangText(strAccumulated, 2777)
        W10MPCL.MultiLanguage.StringUpdateLangText(strMeanRate, 2778)
        W10MPCL.MultiLanguage.StringUpdateLangText(strByte, 24)
        W10MPCL.MultiLanguage.StringUpdateLangText(strDetailsCopySelectNode, 2757)
        W10MPCL.MultiLanguage.StringUpdateLangText(strDetailsCopyAllNodes, 2758)
        W10MPCL.MultiLanguage.StringUpdateLangText(strNetworkInterfaceDetails, 371)
        W10MPCL.MultiLanguage.StringUpdateLangText(strNetworkInterface, 216)
        W10MPCL.MultiLanguage.StringUpdateLangText(strIPv4, 1197)
        W10MPCL.MultiLanguage.StringUpdateLangText(strNetworkType, 1198)
        W10MPCL.MultiLanguage.StringUpdateLangText(strStatus, 1009)
        W10MPCL.MultiLanguage.StringUpdateLangText(strLeaseObtained, 1200)
        W10MPCL.MultiLanguage.StringUpdateLangText(strBandWidth, 1150)
        W10MPCL.MultiLanguage.StringUpdateLangText(strMac, 1191)
        W10MPCL.MultiLanguage.StringUpdateLangText(strIP, 1192)
        W10MPCL.MultiLanguage.StringUpdateLangText(strMask, 163)
        W10MPCL.MultiLanguage.StringUpdateLangText(strGateway, 164)
        W10MPCL.MultiLanguage.StringUpdateLangText(strDns, 818)
        W10MPCL.MultiLanguage.StringUpdateLangText(strNoNetworkInterfaceForCurrentProfileTip, 2785)
        W10MPCL.MultiLanguage.StringUpdateLangText(strNoInternetConnection, 2786)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(chName, 6)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(chValue, 331)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(tsmiNetworkStatus, 2780)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(tsmiDataUsage, 2781)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(tsmiWF, 2734)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(tsmiNetworkDiagnostics, 2782)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(tsmiShow, 1613)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(tsmiClose, 5)
        W10MPCL.MultiLanguage.ComponentUpdateLangText(btnXResourceMonitor, 2972)
    End Sub

    ''' <summary>
    ''' Applies the shared font size, restores the saved window state under the config key, and sets
    ''' the details tree and panel layout and the symbol colours.
    ''' </summary>
    Private Sub SetControlProperty()
        FormSetting.SetFormAllControlsFontSize(Me)
        FormSetting.SetWindowStatus(Me, Module_Config.configKeyName)

        FormSetting.SetAdvTreeColumnWidth(atDetails)
        FormSetting.SetAdvTreeNodeSpacing(atDetails)
        FormSetting.SetExpandablePanelWidth(epDetails)
        FormSetting.SetExpandablePanelButtonImages(epDetails)

        SetDotNetBar.SetSymbolIconColor(Me)
    End Sub


    Private Sub cbNetworkAdapters_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbNetworkAdapters.SelectedIndexChanged
        ' Ignored until Load has finished filling the combo box.
        If initFinished Then
            Dim doneWithInit As Form = Nothing
            ' A progress form shows unless the program was started by a task. DoEvents lets it
            ' paint before the details are gathered.
            If Not blnStartByTask Then
                doneWithInit = New W10MPCL.frmInitializing()
                doneWithInit.Show(Me)
                Application.DoEvents()
            End If
            ' SelectedValue is the index that Load stored for each entry, so this picks the
            ' adapter from the array snapshot.
            currentNetworkInterface = arrNetworkInterface(cbNetworkAdapters.SelectedValue)
            ' This must run before SetupVisualType, because it sets currentBandWidthDesc for the
            ' chart title and sets isWireless for the icons.
            GetNetworkInterfaceDetails()
            adapterName = cbNetworkAdapters.Text
            SetupVisualType()
            ' Depends on the legend just built by SetupVisualType, whose custom items 1 and 2 it
            ' colours.
            SetChartTypeColor()
            ' Every counter returns to its fresh state so that rates, maxima and totals cover only
            ' the new adapter.
            accumulatedReceivedByte = 0
            accumulatedSentByte = 0
            lastReceivedByte = 0
            lastSentByte = 0
            lastTime = 0
            maxReceivedByteRate = 0
            maxSentByteRate = 0

            ' Baselines for the mean rate, read once before the data thread starts.
            previousReceivedByte = currentNetworkInterface.GetIPv4Statistics.BytesReceived
            previousSentByte = currentNetworkInterface.GetIPv4Statistics.BytesSent

            startTime = Environment.TickCount

            If getDataThread IsNot Nothing Then
                ' A thread paused by a network loss must run again before it can be aborted.
                If (getDataThread.ThreadState And (System.Threading.ThreadState.Suspended Or System.Threading.ThreadState.SuspendRequested)) <> 0 Then
                    getDataThread.Resume()
                End If
                ' Abort ends GetData with a ThreadAbortException. The wait pumps messages because
                ' GetData may be blocked in Invoke waiting for this UI thread, and a plain wait
                ' would then never end.
                getDataThread.Abort()
                While getDataThread.IsAlive
                    Application.DoEvents()
                End While
            End If
            ' A start by task stays minimized, and Resize may then move the window to the tray.
            ' This waits for the message loop: under Mono, Load runs inside the making of the
            ' first window, which ShowInTaskbar cannot make anew there, and the loop's start
            ' activates the window again.
            If blnStartByTask Then
                BeginInvoke(New MethodInvoker(Sub()
                                                  WindowState = FormWindowState.Minimized
                                                  ShowInTaskbar = False
                                              End Sub))
            Else
                ' doneWithInit was created above whenever blnStartByTask is False, so it is not
                ' Nothing here.
                doneWithInit.Close()
            End If
            ' The new thread starts only after all counters and the baseline are reset, so its
            ' first tick sees the fresh state. It starts from the message loop, after the block
            ' above: under Mono, Load runs before the window knows its thread, an Invoke made then
            ' runs on the calling thread, and one made while the window is made anew fails.
            myDelegate = AddressOf ImportDataMethod
            getDataThread = New Thread(AddressOf GetData)
            ' A background thread does not keep the process alive when the window closes.
            getDataThread.IsBackground = True
            BeginInvoke(New MethodInvoker(AddressOf getDataThread.Start))
            Opacity = 100
        End If
    End Sub

    ''' <summary>
    ''' Clears and refills the details tree with name and value rows for currentNetworkInterface. It
    ''' also sets isWireless and the bandwidth text. On Error Resume Next skips any failing
    ''' statement and goes on, so a value that cannot be read leaves its row out or adds it without
    ''' a value.
    ''' </summary>
    Private Sub GetNetworkInterfaceDetails()
        On Error Resume Next
        atDetails.Nodes.Clear()
        Dim myNode As Node = New Node(strNetworkInterface)
        myNode.Cells.Add(New DevComponents.AdvTree.Cell(currentNetworkInterface.Description))
        FormSetting.SetAdvTreeNodeHeight(myNode)
        atDetails.Nodes.Add(myNode)

        Dim Id As String = currentNetworkInterface.Id
        ' With no Id there is no WMI lookup, so none of the WMI rows appear and isWireless keeps
        ' its previous value.
        If Id <> "" Then
            myNode = New Node("Id")
            myNode.Cells.Add(New DevComponents.AdvTree.Cell(Id))
            FormSetting.SetAdvTreeNodeHeight(myNode)
            atDetails.Nodes.Add(myNode)
            ' This is a late-bound WMI lookup. The configuration is matched to the adapter by
            ' SettingID equal to its Id. When the lookup fails, moc stays Nothing and the loop
            ' adds no row.
            Dim mc As Object = GetObject("win32_networkadapterconfiguration")
            Dim moc As Object = mc.GetInstances("settingid='" & Id & "'")
            For Each mo As Object In If(moc, New Object() {})
                myNode = New Node(strIPv4)
                ' Each row's value cell is the second cell, after the node text. The copy handlers
                ' read it as Cells(1).
                myNode.Cells.Add(New DevComponents.AdvTree.Cell(CStr(mo.Caption)))
                FormSetting.SetAdvTreeNodeHeight(myNode)
                atDetails.Nodes.Add(myNode)

                myNode = New Node(strNetworkType)
                Dim networkType As String = CStr(mo.Description)
                myNode.Cells.Add(New DevComponents.AdvTree.Cell(networkType))
                ' The description is the adapter's full name, so the adapter's type tells a wireless
                ' one. isWireless is set only inside this loop, so when no row matches it keeps the
                ' value from the previous adapter.
                If currentNetworkInterface.NetworkInterfaceType = Net.NetworkInformation.NetworkInterfaceType.Wireless80211 Then
                    isWireless = True
                Else
                    isWireless = False
                End If
                FormSetting.SetAdvTreeNodeHeight(myNode)
                atDetails.Nodes.Add(myNode)
                myNode = New Node(strStatus)
                myNode.Cells.Add(New DevComponents.AdvTree.Cell(CStr(mo.Status)))
                FormSetting.SetAdvTreeNodeHeight(myNode)
                atDetails.Nodes.Add(myNode)

                myNode = New Node(strLeaseObtained)
                ' DHCPLeaseObtained is a WMI (CIM) datetime string, converted to a DateTime for
                ' display. When it is empty the conversion fails and the row is added without a
                ' value.
                myNode.Cells.Add(New DevComponents.AdvTree.Cell(CStr(ManagementDateTimeConverter.ToDateTime(CStr(mo.DHCPLeaseObtained)))))
                FormSetting.SetAdvTreeNodeHeight(myNode)
                atDetails.Nodes.Add(myNode)
            Next
        End If

        ' Speed is in bits per second. For example, 1,000,000,000 is above 10000 and becomes
        ' 1,000,000,000 / 1,000,000 = 1000, shown as "1000 mbps". A value of 10000 or less is
        ' shown as-is with "bps".
        currentBandWidthByte = currentNetworkInterface.Speed
        If currentBandWidthByte > 10000 Then
            currentBandWidthDesc = Convert.ToUInt32(currentBandWidthByte / 1000 ^ 2).ToString & " mbps"
        Else
            currentBandWidthDesc = currentBandWidthByte.ToString & " bps"
        End If
        myNode = New Node(strBandWidth)
        myNode.Cells.Add(New DevComponents.AdvTree.Cell(currentBandWidthDesc))
        FormSetting.SetAdvTreeNodeHeight(myNode)
        atDetails.Nodes.Add(myNode)

        myNode = New Node(strMac)
        ' Formats the hardware address as lowercase hex pairs joined by "-", such as
        ' "00-1a-2b-3c-4d-5e". With no address bytes the string is empty and the row is skipped.
        Dim Mac As String = String.Join("-", currentNetworkInterface.GetPhysicalAddress.GetAddressBytes.Select(Function(z) z.ToString("x2")).ToArray())
        If Mac <> "" Then
            myNode.Cells.Add(New DevComponents.AdvTree.Cell(Mac))
            FormSetting.SetAdvTreeNodeHeight(myNode)
            atDetails.Nodes.Add(myNode)
        End If

        Dim ipProp As IPInterfaceProperties = currentNetworkInterface.GetIPProperties

        ' Each unicast entry can add an IP row and a mask row, and only values that
        ' MyClsRegex.IsIPAddress accepts are shown.
        For Each unicast As UnicastIPAddressInformation In ipProp.UnicastAddresses
            Dim unicastAddress As String = Convert.ToString(unicast.Address)
            If unicastAddress <> "" Then
                If MyClsRegex.IsIPAddress(unicastAddress) Then
                    myNode = New Node(strIP)
                    myNode.Cells.Add(New DevComponents.AdvTree.Cell(unicastAddress))
                    FormSetting.SetAdvTreeNodeHeight(myNode)
                    atDetails.Nodes.Add(myNode)
                End If
            End If
            Dim masks As String = Convert.ToString(unicast.IPv4Mask)
            If masks <> "" Then
                If MyClsRegex.IsIPAddress(masks) Then
                    myNode = New Node(strMask)
                    myNode.Cells.Add(New DevComponents.AdvTree.Cell(masks))
                    FormSetting.SetAdvTreeNodeHeight(myNode)
                    atDetails.Nodes.Add(myNode)
                End If
            End If
        Next

        Dim propIPv4 As IPv4InterfaceProperties
        Dim strMtu As String

        ' The MTU row comes from the IPv4 properties of the same IP properties object.
        propIPv4 = ipProp.GetIPv4Properties()
        strMtu = Convert.ToString(propIPv4.Mtu)
        If strMtu <> "" Then
            myNode = New Node("Mtu")
            myNode.Cells.Add(New DevComponents.AdvTree.Cell(strMtu))
            FormSetting.SetAdvTreeNodeHeight(myNode)
            atDetails.Nodes.Add(myNode)
        End If

        For Each gate As GatewayIPAddressInformation In ipProp.GatewayAddresses
            Dim gateAddress As String = Convert.ToString(gate.Address)
            If gateAddress <> "" Then
                If MyClsRegex.IsIPAddress(gateAddress) Then
                    myNode = New Node(strGateway)
                    myNode.Cells.Add(New DevComponents.AdvTree.Cell(gateAddress))
                    FormSetting.SetAdvTreeNodeHeight(myNode)
                    atDetails.Nodes.Add(myNode)
                End If
            End If
        Next

        ' All DNS servers go into one row, joined by ", ", and the row is added only when at least
        ' one exists.
        Dim strDnsServers As String = ""
        For Each dnsAddress As IPAddress In ipProp.DnsAddresses
            If strDnsServers = "" Then
                strDnsServers = dnsAddress.ToString()
            Else
                strDnsServers += ((", ") & dnsAddress.ToString())
            End If
        Next

        If strDnsServers <> "" Then
            myNode = New Node(strDns)
            myNode.Cells.Add(New DevComponents.AdvTree.Cell(strDnsServers))
            FormSetting.SetAdvTreeNodeHeight(myNode)
            atDetails.Nodes.Add(myNode)
        End If

    End Sub

    ''' <summary>
    ''' Saves the window position on each move once setup is done.
    ''' </summary>
    Private Sub frmMain_LocationChanged(sender As Object, e As EventArgs) Handles Me.LocationChanged
        If initFinished Then
            FormSetting.WriteWindowStatus(Me, Module_Config.configKeyName)
        End If
    End Sub

    ''' <summary>
    ''' With MinToTray on, minimizing hides the window and shows the tray icon instead.
    ''' tsmiOpenWindow_Click reverses this.
    ''' </summary>
    Private Sub frmMain_Resize(sender As Object, e As EventArgs) Handles Me.Resize
        If Module_Config.MinToTray Then
            If WindowState = FormWindowState.Minimized Then
                NotifyIcon1.Visible = True
                Hide()
                ShowInTaskbar = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' End stops the whole process, including the data thread, after the message loop has been
    ''' asked to exit.
    ''' </summary>
    Private Sub frmMain_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        Application.Exit()
        Application.DoEvents()
        End
    End Sub

    ''' <summary>
    ''' Rebuilds the series, titles, legend and axes for the selected adapter. It runs on every
    ''' selection, after GetNetworkInterfaceDetails has set adapterName and currentBandWidthDesc.
    ''' </summary>
    Private Sub SetupVisualType()
        Chart1.ChartAreas(0).BorderDashStyle = ChartDashStyle.Solid


        ' The old series objects are dropped, and the new ones are stored in the fields that
        ' ImportDataMethod shifts.
        Chart1.Series.Clear()

        seriesReceived = New Series(strReceived)
        seriesSent = New Series(strSent)

        'fix X-values
        For i As Integer = 0 To seriesPointNumber
            ' The chart starts full width with Y = 0, so each tick only removes the oldest point
            ' and appends one.
            seriesReceived.Points.AddXY(i, 0)
            seriesSent.Points.AddXY(i, 0)
        Next

        Chart1.Series.Add(seriesReceived)
        Chart1.Series.Add(seriesSent)

        Chart1.Series(seriesReceived.Name).IsVisibleInLegend = False
        Chart1.Series(seriesSent.Name).IsVisibleInLegend = False

        ' The two titles are created only on the first call. Later calls reuse them and refresh
        ' their text and fonts below.
        If Chart1.Titles.Count = 0 Then
            Chart1.Titles.Add(adapterName)
            Chart1.Titles.Add(strInterface & " : " & currentBandWidthDesc)
        End If
        If Chart1.Titles.Count = 2 Then
            Chart1.Titles(0).Text = adapterName
            Chart1.Titles(1).Text = strInterface & " : " & currentBandWidthDesc


            Chart1.Titles(0).Font = New System.Drawing.Font(Me.Font.FontFamily, 12, FontStyle.Bold, GraphicsUnit.Point)
            Chart1.Titles(0).Font = FormSetting.GetNewFont(Chart1.Titles(0).Font)
            Chart1.Titles(1).Font = New System.Drawing.Font(Me.Font.FontFamily, 9, FontStyle.Regular, GraphicsUnit.Point)
            Chart1.Titles(1).Font = FormSetting.GetNewFont(Chart1.Titles(1).Font)
            Chart1.Titles(1).ForeColor = DarkGray
            Chart1.Titles(1).Alignment = ContentAlignment.TopRight

        End If


        ' The legend is three custom rows of six cells: a header row, a received row and a sent
        ' row. ImportDataMethod writes cells 2 to 5 of rows 1 and 2 by index, so the cell order
        ' must stay as built here.
        Chart1.Legends.Clear()
        Dim chartLegend As Legend = New Legend()
        chartLegend.Alignment = StringAlignment.Center
        chartLegend.Docking = Docking.Bottom
        chartLegend.LegendStyle = LegendStyle.Column
        Dim newFont As Font = New Font(Me.Font.FontFamily, 9, FontStyle.Bold, GraphicsUnit.Point)
        newFont = FormSetting.GetNewFont(newFont)


        Dim item As New LegendItem
        Dim itemCell As LegendCell
        ' Header row. Its labels sit above the symbol, name, current, maximum, accumulated and
        ' mean columns of the rows below.
        itemCell = New LegendCell(LegendCellType.Text, strCurrentBandWidth, ContentAlignment.MiddleCenter)
        itemCell.BackColor = WhiteSmoke
        itemCell.Font = newFont
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, strCurrent, ContentAlignment.MiddleCenter)
        itemCell.BackColor = WhiteSmoke
        itemCell.Font = newFont
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, strMaximum, ContentAlignment.MiddleCenter)
        itemCell.BackColor = WhiteSmoke
        itemCell.Font = newFont
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, strAccumulated, ContentAlignment.MiddleCenter)
        itemCell.BackColor = WhiteSmoke
        itemCell.Font = newFont
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, strByte, ContentAlignment.MiddleCenter)
        itemCell.BackColor = WhiteSmoke
        itemCell.Font = newFont
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, strMeanRate, ContentAlignment.MiddleCenter)
        itemCell.BackColor = WhiteSmoke
        itemCell.Font = newFont
        item.Cells.Add(itemCell)
        chartLegend.CustomItems.Add(item)

        ' Received row: symbol, name, then four empty cells that ImportDataMethod fills each tick.
        item = New LegendItem

        item.ImageStyle = LegendImageStyle.Rectangle

        itemCell = New LegendCell(LegendCellType.SeriesSymbol, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, seriesReceived.Name, ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        chartLegend.CustomItems.Add(item)

        ' Sent row, laid out the same as the received row.
        item = New LegendItem

        item.ImageStyle = LegendImageStyle.Rectangle

        itemCell = New LegendCell(LegendCellType.SeriesSymbol, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, seriesSent.Name, ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)
        itemCell = New LegendCell(LegendCellType.Text, "", ContentAlignment.MiddleCenter)
        item.Cells.Add(itemCell)

        chartLegend.CustomItems.Add(item)


        Chart1.Legends.Add(chartLegend)

        ' The X axis is fixed from 0 to seriesPointNumber with a gridline every 10 points.
        With Chart1.ChartAreas(0).AxisX
            .MajorGrid.LineColor = Color.FromArgb(224, 224, 224)
            'major grid line color axis X
            .MajorGrid.LineDashStyle = ChartDashStyle.Dash
            'major grid line style axis X
            .Minimum = 0
            .Maximum = seriesPointNumber
            .Interval = 10
        End With

        ' The Y axis title is not set here; ImportDataMethod sets it to the unit on every tick.
        With Chart1.ChartAreas(0).AxisY
            .TextOrientation = TextOrientation.Horizontal
            .TitleAlignment = StringAlignment.Far
            .TitleFont = FormSetting.GetNewFont(.TitleFont)
            .MajorGrid.LineColor = Color.FromArgb(224, 224, 224)
            'major grid line color axis Y
            .MajorGrid.LineDashStyle = ChartDashStyle.Dash
            'major grid line style axis Y
            .LabelStyle.ForeColor = Gray
        End With

    End Sub

    ''' <summary>
    ''' Applies the chart type and colours saved in the configuration. Enum.Parse needs
    ''' RegSeriesChartType to be a SeriesChartType member name. Custom items 1 and 2 are the
    ''' received and sent legend rows, so their symbols match the series colours.
    ''' </summary>
    Sub SetChartTypeColor()
        Dim selectedValue As String = Module_Config.RegSeriesChartType
        Dim selectedType As SeriesChartType = [Enum].Parse(GetType(SeriesChartType), selectedValue)
        seriesReceived.ChartType = selectedType
        seriesSent.ChartType = selectedType
        seriesReceived.Color = Module_Config.ReceivedColor
        seriesSent.Color = Module_Config.SentColor

        Chart1.Legends(0).CustomItems(1).Color = Module_Config.ReceivedColor
        Chart1.Legends(0).CustomItems(2).Color = Module_Config.SentColor

    End Sub

    ''' <summary>
    ''' Sets every Y value of both series to 0 and keeps the points and their X values.
    ''' </summary>
    Sub ResetPointValues()
        For Each p As DataPoint In seriesReceived.Points
            p.SetValueY(0)
        Next
        For Each p As DataPoint In seriesSent.Points
            p.SetValueY(0)
        Next
    End Sub

    ''' <summary>
    ''' Loops until the thread is aborted or the process ends. Invoke blocks until ImportDataMethod
    ''' has finished on the UI thread, so one tick takes about one second plus that run time.
    ''' Suspend in the availability handler pauses the loop.
    ''' </summary>
    Private Sub GetData()
        While True
            Invoke(myDelegate)
            Thread.Sleep(1000)
        End While
    End Sub

    ''' <summary>
    ''' One sampling tick, run on the UI thread. It turns the change in the byte counters since the
    ''' last tick into per-second rates, moves the chart window along by one point, and rewrites the
    ''' legend cells and the tray icon.
    ''' </summary>
    Private Sub ImportDataMethod()

        ' Removing the oldest point here and adding one below keeps each series at 61 points.
        If seriesReceived.Points.Count > 0 Then
            seriesReceived.Points.RemoveAt(0)
        End If
        Application.DoEvents()
        If seriesSent.Points.Count > 0 Then
            seriesSent.Points.RemoveAt(0)
        End If
        Application.DoEvents()

        ' The two counters are read separately, so the two rates are taken a moment apart.
        Dim currentReceivedByte As Long = currentNetworkInterface.GetIPv4Statistics.BytesReceived
        Dim currentSentByte As Long = currentNetworkInterface.GetIPv4Statistics.BytesSent
        Dim currentTime As Long = Environment.TickCount
        'The lastTime from last seconds or less than a second
        Dim rateTime As Long = Convert.ToInt64((currentTime - lastTime) / 1000)

        Dim receivedRate As Long
        Dim sendRate As Long
        ' Skipped when there is no earlier sample, so receivedRate keeps its default of 0.
        If lastReceivedByte = 0 Then
            'the first count is omitted
        Else
            ' Example: last 5,000,000, current 5,250,000, rateTime 1 gives 250,000 bytes per
            ' second.
            If currentReceivedByte > lastReceivedByte Then
                receivedRate = Convert.ToInt64((currentReceivedByte - lastReceivedByte) / rateTime)

            ElseIf currentReceivedByte < lastReceivedByte Then
                accumulatedReceivedByte += lastReceivedByte
                previousReceivedByte = 0 'Totally new data
                receivedRate = 0
            Else
                receivedRate = 0
            End If

        End If
        If receivedRate > maxReceivedByteRate Then
            maxReceivedByteRate = receivedRate
        End If


        If lastSentByte = 0 Then
            'the first count is omitted
        Else
            If currentSentByte > lastSentByte Then
                sendRate = Convert.ToInt64((currentSentByte - lastSentByte) / rateTime)
            ElseIf currentSentByte < lastSentByte Then
                accumulatedSentByte += lastSentByte
                previousSentByte = 0 'Totally new data
                sendRate = 0
            Else
                sendRate = 0
            End If
        End If

        If sendRate > maxSentByteRate Then
            maxSentByteRate = sendRate
        End If

        ' These become the reference for the next tick's rates.
        lastReceivedByte = currentReceivedByte
        lastSentByte = currentSentByte
        lastTime = currentTime

        ' Points are stored in the configured unit and rounded. For example, 3,000,000 bytes per
        ' second in KILOBYTE becomes 3,000,000 / 1024 = 2929.69, stored as 2930.
        Dim sizeUnit As FormatUnit.EnumSizeUnit = Module_Config.YAxisUnit
        Chart1.ChartAreas(0).AxisY.Title = sizeUnit.ToString
        If sizeUnit = FormatUnit.EnumSizeUnit.BYTE Then
            ' The X value given here is temporary; the loop below renumbers every point.
            seriesReceived.Points.AddXY(seriesReceived.Points.Count + 1, receivedRate)
            seriesSent.Points.AddXY(seriesSent.Points.Count + 1, sendRate)

        ElseIf sizeUnit = FormatUnit.EnumSizeUnit.KILOBYTE Then
            seriesReceived.Points.AddXY(seriesReceived.Points.Count + 1, Convert.ToInt64(receivedRate / 1024))
            seriesSent.Points.AddXY(seriesSent.Points.Count + 1, Convert.ToInt64(sendRate / 1024))

        ElseIf sizeUnit = FormatUnit.EnumSizeUnit.MEGABYTE Then

            seriesReceived.Points.AddXY(seriesReceived.Points.Count + 1, Convert.ToInt64(receivedRate / 1024 / 1024))
            seriesSent.Points.AddXY(seriesSent.Points.Count + 1, Convert.ToInt64(sendRate / 1024 / 1024))


        End If


        Dim elapsedTime As Long
        Dim currentReceived As Double
        Dim currentSent As Double
        ' Renumbers X from 0 up so the chart appears to scroll left. The legend texts are
        ' rewritten on every pass, and only the last pass, the newest point, stays visible.
        For k As Integer = 0 To seriesReceived.Points.Count - 1
            elapsedTime = Convert.ToInt64((Environment.TickCount - startTime) / 1000)
            currentReceived = seriesReceived.Points.Item(k).YValues(0)

            seriesReceived.Points.Item(k).SetValueXY(k, currentReceived)

            currentSent = seriesSent.Points.Item(k).YValues(0)
            seriesSent.Points.Item(k).SetValueXY(k, currentSent)


            ' Turns the stored value back into bytes for FormatBytes. Rounding is not undone, so
            ' 2930 KB shows as 2930 * 1024 = 3,000,320 bytes.
            Select Case sizeUnit
                Case FormatUnit.EnumSizeUnit.KILOBYTE
                    currentReceived = currentReceived * 1024
                    currentSent = currentSent * 1024

                Case FormatUnit.EnumSizeUnit.MEGABYTE
                    currentReceived = currentReceived * 1024 * 1024
                    currentSent = currentSent * 1024 * 1024
            End Select

            'update legend: current
            Chart1.Legends(0).CustomItems(1).Cells(2).Text = ( _
               FormatUnit.FormatBytes(currentReceived)(0) & " " _
               & FormatUnit.FormatBytes(currentReceived)(1) _
               & "/s")

            'update legend: maximum
            Chart1.Legends(0).CustomItems(1).Cells(3).Text = (FormatUnit.FormatBytes(maxReceivedByteRate)(0) & " " _
                & FormatUnit.FormatBytes(maxReceivedByteRate)(1) _
                & "/s")
            'accumulated
            Dim receivedAccumulated As Long = currentReceivedByte + accumulatedReceivedByte
            ' The total is the live counter plus every reading that was saved before a counter
            ' reset.
            Chart1.Legends(0).CustomItems(1).Cells(4).Text = (FormatUnit.FormatBytes(receivedAccumulated)(0) & " " _
                & FormatUnit.FormatBytes(receivedAccumulated)(1))

            'update legend: mean
            Dim addedReceived As Long = currentReceivedByte - previousReceivedByte
            Dim rateReceived As Long
            If elapsedTime > 0 Then
                rateReceived = Convert.ToInt64(addedReceived / elapsedTime)
            Else
                rateReceived = 0
            End If
            Chart1.Legends(0).CustomItems(1).Cells(5).Text = (FormatUnit.FormatBytes(rateReceived)(0) & " " _
                & FormatUnit.FormatBytes(rateReceived)(1) _
                & "/s")

            'update legend: current
            Chart1.Legends(0).CustomItems(2).Cells(2).Text = (FormatUnit.FormatBytes(currentSent)(0) & " " _
               & FormatUnit.FormatBytes(currentSent)(1) _
               & "/s")

            'update legend: maximum
            Chart1.Legends(0).CustomItems(2).Cells(3).Text = (FormatUnit.FormatBytes(maxSentByteRate)(0) & " " _
                & FormatUnit.FormatBytes(maxSentByteRate)(1) _
                & "/s")

            'update legend: accumulated
            Dim sentAccumulated As Long = currentSentByte + accumulatedSentByte
            Chart1.Legends(0).CustomItems(2).Cells(4).Text = (FormatUnit.FormatBytes(sentAccumulated)(0) & " " _
                & FormatUnit.FormatBytes(sentAccumulated)(1))

            Dim addedSent As Long = currentSentByte - previousSentByte

            Dim rateSent As Long
            If elapsedTime > 0 Then
                rateSent = Convert.ToInt64(addedSent / elapsedTime)
            Else
                rateSent = 0
            End If
            Chart1.Legends(0).CustomItems(2).Cells(5).Text = (FormatUnit.FormatBytes(rateSent)(0) & " " _
                & FormatUnit.FormatBytes(rateSent)(1) _
                & "/s")
        Next

        ' Converts the link speed from bits to bytes per second. For example, 100,000,000 bits
        ' gives 12,500,000 bytes, with quarter marks at 3,125,000, 6,250,000 and 9,375,000.
        Dim secondBand As Long = Convert.ToInt64(currentBandWidthByte / 8)
        Dim realtimeBand As Long = receivedRate + sendRate

        ' The icon level follows the combined rate. Using the marks above, 5,000,000 bytes per
        ' second is at least 25% and below 50%, which gives level 2. With a speed of 0 every mark
        ' is 0, so any traffic shows level 4.
        If realtimeBand = 0 Then
            If Not isWireless Then
                NotifyIcon1.Icon = icoLevel0
            Else
                NotifyIcon1.Icon = icoWireless0
            End If
        ElseIf realtimeBand > 0 AndAlso realtimeBand < (secondBand / 100 * 25) Then
            If Not isWireless Then
                NotifyIcon1.Icon = icoLevel1
            Else
                NotifyIcon1.Icon = icoWireless1
            End If
        ElseIf realtimeBand >= (secondBand / 100 * 25) AndAlso realtimeBand < (secondBand / 100 * 50) Then
            If Not isWireless Then
                NotifyIcon1.Icon = icoLevel2
            Else
                NotifyIcon1.Icon = icoWireless2
            End If
        ElseIf realtimeBand >= (secondBand / 100 * 50) AndAlso realtimeBand < (secondBand / 100 * 75) Then
            If Not isWireless Then
                NotifyIcon1.Icon = icoLevel3
            Else
                NotifyIcon1.Icon = icoWireless3
            End If
        ElseIf realtimeBand >= (secondBand / 100 * 75) Then
            If Not isWireless Then
                NotifyIcon1.Icon = icoLevel4
            Else
                NotifyIcon1.Icon = icoWireless4
            End If
        End If

        ' The series are removed and added again after the points change.
        Chart1.Series.Clear()
        Chart1.Series.Add(seriesReceived)
        Chart1.Series.Add(seriesSent)
    End Sub

    Private Sub btnXClose_Click(sender As Object, e As EventArgs) Handles btnXClose.Click
        NotifyIcon1.Visible = False
        Me.Close()
    End Sub

    Private Sub btnXOptions_Click(sender As Object, e As EventArgs) Handles btnXOptions.Click
        Dim fOptions As New frmOptions
        fOptions.ShowDialog()
    End Sub

    ''' <summary>
    ''' Clicking the form or the chart collapses the details panel.
    ''' </summary>
    Private Sub frmMain_Click(sender As Object, e As EventArgs) Handles Me.Click
        epDetails.Expanded = False
    End Sub

    Private Sub Chart1_Click(sender As Object, e As EventArgs) Handles Chart1.Click
        epDetails.Expanded = False
    End Sub

#Region "Details copy menu"
    ''' <summary>
    ''' Copies the selected row as "name : value", taking the value from the second cell.
    ''' </summary>
    Private Sub biCopySelectNode_EventHandler() Handles biDetailsCopySelectNode.Click
        Dim currentNode As Node = atDetails.SelectedNode
        Dim nodeName As String = currentNode.Text
        Dim value As String = currentNode.Cells(1).Text
        Clipboard.SetDataObject(nodeName & " : " & value)
    End Sub

    ''' <summary>
    ''' Copies every top-level row as "name : value" lines joined by CRLF.
    ''' </summary>
    Private Sub biDetailsCopyAllNodes_EventHandler() Handles biDetailsCopyAllNodes.Click
        Dim allNodeText As String = ""
        For Each treeNode As Node In atDetails.Nodes
            Dim nodeName As String = treeNode.Text
            Dim value As String = treeNode.Cells(1).Text
            If allNodeText = "" Then
                allNodeText = nodeName & " : " & value
            Else
                allNodeText += (vbCrLf & nodeName & " : " & value)
            End If
        Next
        Clipboard.SetDataObject(allNodeText)
    End Sub

    Private Sub atDetails_NodeClick(sender As Object, e As TreeNodeMouseEventArgs) Handles atDetails.NodeClick
        ' A right click first selects the clicked row, so the copy-selected item acts on it, and
        ' then opens the menu at the mouse.
        If e.Button = MouseButtons.Right Then
            DirectCast(sender, DevComponents.AdvTree.AdvTree).SelectedNode = e.Node
            objCMButtonItem.PopupMenu(Control.MousePosition)
        End If
    End Sub

#End Region

    ''' <summary>
    ''' A double click on the tray icon restores the window the same way the Show menu item does.
    ''' </summary>
    Private Sub NotifyIcon1_MouseDoubleClick(sender As Object, e As Windows.Forms.MouseEventArgs) Handles NotifyIcon1.MouseDoubleClick
        tsmiOpenWindow_Click(Nothing, Nothing)
    End Sub


    Private Sub tsmiNetworkStatus_Click(sender As Object, e As EventArgs) Handles tsmiNetworkStatus.Click
        Try
            ' The ms-settings URI opens the Windows Settings page through the shell. A failure is
            ' shown as a message.
            Process.Start("ms-settings:network-status")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub tsmiDataUsage_Click(sender As Object, e As EventArgs) Handles tsmiDataUsage.Click
        Try
            Process.Start("ms-settings:datausage")
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub tsmiWF_Click(sender As Object, e As EventArgs) Handles tsmiWF.Click
        Try
            Dim objProcess As New Process
            With objProcess.StartInfo
                ' Opens the Windows Defender Firewall with Advanced Security console, and ignores
                ' failures to start.
                .FileName = Environment.SystemDirectory + "\WF.msc"
                .Arguments = ""
            End With
            objProcess.Start()
        Catch ex1 As Exception
            'Do not show win32 errors
        End Try

    End Sub

    Private Sub tsmiNetworkDiagnostics_Click(sender As Object, e As EventArgs) Handles tsmiNetworkDiagnostics.Click
        Try
            Dim objProcess As New Process
            With objProcess.StartInfo
                .FileName = Environment.SystemDirectory + "\NDSTool.exe"
                .Arguments = "/runonly"
            End With
            objProcess.Start()
        Catch ex1 As Exception
            'Do not show win32 errors
        End Try

    End Sub

    ''' <summary>
    ''' Runs the tool through cmd /K so the console stays open with its output. For example, "ping"
    ''' starts "cmd.exe /K ping", which prints ping's usage because no target is given.
    ''' </summary>
    Private Sub LaunchCommand(commandFileName As String)
        Try
            Dim objProcess As New Process
            With objProcess.StartInfo
                .FileName = CMDFilePath
                .Arguments = "/K " & commandFileName
            End With
            objProcess.Start()
        Catch ex1 As Exception
            'Do not show win32 errors
        End Try
    End Sub

    Private Sub tsmiPing_Click(sender As Object, e As EventArgs) Handles tsmiPing.Click
        LaunchCommand("ping")
    End Sub

    Private Sub tsmiIpconfig_Click(sender As Object, e As EventArgs) Handles tsmiIpconfig.Click
        LaunchCommand("ipconfig")
    End Sub

    Private Sub tsmiNetsh_Click(sender As Object, e As EventArgs) Handles tsmiNetsh.Click
        LaunchCommand("netsh")
    End Sub

    Private Sub tsmiRoute_Click(sender As Object, e As EventArgs) Handles tsmiRoute.Click
        LaunchCommand("route")
    End Sub

    Private Sub tsmiTracert_Click(sender As Object, e As EventArgs) Handles tsmiTracert.Click
        LaunchCommand("tracert")
    End Sub

    Private Sub tsmiNSlookup_Click(sender As Object, e As EventArgs) Handles tsmiNSlookup.Click
        LaunchCommand("nslookup")
    End Sub

    Private Sub tsmiNetSTAT_Click(sender As Object, e As EventArgs) Handles tsmiNetSTAT.Click
        LaunchCommand("netstat")
    End Sub

    Private Sub tsmiArp_Click(sender As Object, e As EventArgs) Handles tsmiArp.Click
        LaunchCommand("arp")
    End Sub

    ''' <summary>
    ''' Reverses the tray state set by Resize: the window comes back in the taskbar and the tray
    ''' icon hides.
    ''' </summary>
    Private Sub tsmiOpenWindow_Click(sender As Object, e As EventArgs) Handles tsmiShow.Click
        Me.Show()
        Me.WindowState = FormWindowState.Normal
        ShowInTaskbar = True
        NotifyIcon1.Visible = False
    End Sub

    Private Sub tsmiExit_Click(sender As Object, e As EventArgs) Handles tsmiClose.Click
        NotifyIcon1.Visible = False
        Me.Close()
    End Sub

    Private Sub NetworkChange_NetworkAvailabilityChanged(ByVal sender As Object, ByVal e As NetworkAvailabilityEventArgs)
        ' The event comes on a thread of its own; the controls change on the UI thread.
        If InvokeRequired Then
            BeginInvoke(New NetworkAvailabilityChangedEventHandler(AddressOf NetworkChange_NetworkAvailabilityChanged), sender, e)
            Exit Sub
        End If
        ' While the network is down the chart is hidden and the no-connection label shows in its
        ' place.
        lblNetworkStatus.Visible = Not e.IsAvailable
        Chart1.Visible = e.IsAvailable

        If Not e.IsAvailable Then
            ' Pauses sampling until the network returns. The selection handler resumes a paused
            ' thread before it aborts it.
            getDataThread.Suspend()
            If Not isWireless Then
                NotifyIcon1.Icon = icoInvalidNetwork
            Else
                NotifyIcon1.Icon = icoInvalidWireless
            End If
        Else
            ' When the network returns the icon starts at level 0 until the next tick sets the
            ' real level.
            If Not isWireless Then
                NotifyIcon1.Icon = icoLevel0
            Else
                NotifyIcon1.Icon = icoWireless0
            End If
            ' Mono raises this event on route changes too, with the network still available, and
            ' Resume throws on a thread that is not paused.
            If (getDataThread.ThreadState And (System.Threading.ThreadState.Suspended Or System.Threading.ThreadState.SuspendRequested)) <> 0 Then
                getDataThread.Resume()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts Task Manager with the arguments shown, and shows any failure in a message box.
    ''' </summary>
    Private Sub btnXNetworkProcesses_Click(sender As Object, e As EventArgs) Handles btnXResourceMonitor.Click
        Try
            Dim objProcess As New Process
            With objProcess.StartInfo
                .FileName = Environment.SystemDirectory & "\taskmgr.exe"
                .Arguments = "/7 /advancedrun"
            End With
            objProcess.Start()
        Catch ex As Exception
            'Do not show win32 errors
            MessageBox.Show(ex.Message)
        End Try
    End Sub

End Class
