Imports System.IO
Imports System.Net.Sockets

''' <summary>
''' The test network: veth pairs nm0-nm1 (and nm2-nm3 when asked) in the network namespace that
''' tests/run makes. Static neighbours send each datagram out of one end and into the other, so
''' the counters move by exactly the frames sent: 42 bytes of headers and the payload.
''' </summary>
Module Net
    Sub Run(file As String, args As String)
        Using p As Process = Process.Start(New ProcessStartInfo(file, args) With {.UseShellExecute = False, .RedirectStandardError = True})
            Dim err As String = p.StandardError.ReadToEnd()
            p.WaitForExit()
            If p.ExitCode <> 0 Then Throw New InvalidOperationException(file & " " & args & ": " & err)
        End Using
    End Sub

    Function Mac(link As String) As String
        Return File.ReadAllText("/sys/class/net/" & link & "/address").Trim()
    End Function

    Function Counter(link As String, name As String) As Long
        Return Long.Parse(File.ReadAllText("/sys/class/net/" & link & "/statistics/" & name).Trim())
    End Function

    ''' <summary>nm(n) 10.9.n.1/24 with gateway 10.9.n.2, and nm(n+1) 10.9.n+1.2/24.</summary>
    Sub CreatePair(n As Integer)
        Dim a As String = "nm" & n, b As String = "nm" & (n + 1)
        Run("ip", $"link add {a} type veth peer name {b}")
        Run("ip", $"addr add 10.9.{n}.1/24 dev {a}")
        Run("ip", $"addr add 10.9.{n + 1}.2/24 dev {b}")
        Run("ip", $"link set {a} up")
        Run("ip", $"link set {b} up")
        Run("ip", $"neigh replace 10.9.{n}.2 lladdr {Mac(b)} dev {a} nud permanent")
        Run("ip", $"neigh replace 10.9.{n + 1}.1 lladdr {Mac(a)} dev {b} nud permanent")
        If n = 0 Then Run("ip", "route replace default via 10.9.0.2 dev nm0")
        ' Counters that are not zero, as on a used adapter.
        Send(a, 100, 100)
    End Sub

    Sub DeletePair(n As Integer)
        If Directory.Exists("/sys/class/net/nm" & n) Then Run("ip", $"link del nm{n}")
    End Sub

    ''' <summary>Frames of exactly received and sent bytes in all through nm(n).</summary>
    Sub Send(link As String, received As Integer, sent As Integer)
        Dim n As Integer = Integer.Parse(link.Substring(2))
        Using client As New UdpClient()
            SendFrames(client, $"10.9.{n + 1}.1", received)
            SendFrames(client, $"10.9.{n}.2", sent)
        End Using
    End Sub

    Private Sub SendFrames(client As UdpClient, address As String, total As Integer)
        Dim frames As Integer = (total + 1513) \ 1514
        For i As Integer = 0 To frames - 1
            Dim size As Integer = total \ frames + If(i < total Mod frames, 1, 0)
            client.Send(New Byte(size - 43) {}, size - 42, address, 9)
        Next
    End Sub
End Module
