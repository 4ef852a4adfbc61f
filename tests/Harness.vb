Imports System.Globalization
Imports System.Reflection
Imports System.Threading
Imports System.Net.NetworkInformation

''' <summary>
''' Starts the program the way Module_Main does, on its own UI thread behind the licence
''' stand-in, and stops it without the End in FormClosed, which would end the test process.
''' </summary>
Module Harness
    Public UICulture As CultureInfo
    Public InitializingSeen As Boolean
    Private uiThread As Thread

    Function StartProgram(ParamArray args As String()) As frmMain
        W10MPCL.RegisterPWDOK.Registered = True
        Module_Main.blnStartByTask = False
        uiThread = New Thread(Sub() Module_Main.Main(args))
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        If UICulture IsNot Nothing Then uiThread.CurrentUICulture = UICulture
        uiThread.Start()
        InitializingSeen = False
        frmOptions.o_frmMain = Nothing
        ' frmMain's Load hands itself to frmOptions first; a hidden form leaves OpenForms under Mono.
        WaitFor(Function()
                    InitializingSeen = InitializingSeen OrElse OpenForms().OfType(Of W10MPCL.frmInitializing)().Any()
                    Return frmOptions.o_frmMain IsNot Nothing AndAlso Field(frmOptions.o_frmMain, "getDataThread") IsNot Nothing
                End Function, pollMilliseconds:=1)
        Dim form As frmMain = frmOptions.o_frmMain
        Thread.Sleep(1500)
        Return form
    End Function

    ''' <summary>Fails when a thread of the program has died, or when the UI thread hangs.</summary>
    Sub StopProgram(form As frmMain)
        Dim sampling As Thread = Field(form, "getDataThread")
        Assert.That(uiThread.IsAlive AndAlso sampling.IsAlive, [Is].True, "the program's threads run")
        OnUi(form, Sub()
                        sampling.Abort()
                        RemoveHandler NetworkChange.NetworkAvailabilityChanged, DirectCast([Delegate].CreateDelegate(GetType(NetworkAvailabilityChangedEventHandler), form, "NetworkChange_NetworkAvailabilityChanged"), NetworkAvailabilityChangedEventHandler)
                    End Sub)
        ' The DoEvents of a tick, or a closing dialog's loop, would take the quit message: the
        ' loop is ended once sampling has, and again until the UI thread ends.
        Assert.That(sampling.Join(10000), [Is].True, "sampling ends")
        WaitFor(Function()
                    Try
                        form.BeginInvoke(New MethodInvoker(AddressOf Application.ExitThread))
                    Catch ex As InvalidOperationException
                    End Try
                    Return uiThread.Join(1000)
                End Function, 10)
    End Sub

    Function OpenForms() As Form()
        Try
            Return Application.OpenForms.Cast(Of Form)().ToArray()
        Catch ex As InvalidOperationException
            Return New Form() {}
        End Try
    End Function

    ''' <summary>Runs f on the UI thread; a UI thread that stops answering fails the test.</summary>
    Function OnUi(Of T)(control As Control, f As Func(Of T)) As T
        Return DirectCast(Answer(control, f), T)
    End Function

    Sub OnUi(control As Control, action As Action)
        Answer(control, action)
    End Sub

    Private Function Answer(control As Control, method As [Delegate]) As Object
        Dim pending As IAsyncResult = Nothing
        ' Under Mono, hiding to the tray makes the window's handle anew: wait for the new one.
        WaitFor(Function()
                    Try
                        pending = control.BeginInvoke(method)
                        Return True
                    Catch ex As InvalidOperationException
                        Return False
                    End Try
                End Function, 5)
        If Not pending.AsyncWaitHandle.WaitOne(20000) Then Assert.Fail("the window does not answer")
        Return control.EndInvoke(pending)
    End Function

    Function Field(target As Object, name As String) As Object
        Return target.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(target)
    End Function

    Sub WaitFor(condition As Func(Of Boolean), Optional seconds As Integer = 20, Optional pollMilliseconds As Integer = 20)
        Dim deadline As Date = Date.Now.AddSeconds(seconds)
        While Not condition()
            If Date.Now > deadline Then Assert.Fail("timed out")
            Thread.Sleep(pollMilliseconds)
        End While
    End Sub

    Sub SelectAdapter(form As frmMain, name As String)
        OnUi(form, Sub() form.cbNetworkAdapters.SelectedIndex = form.cbNetworkAdapters.FindStringExact(name))
    End Sub

    ''' <summary>Waits for the next sample: a new point at the end of the received series.</summary>
    Sub NextTick(form As frmMain)
        Dim last As Object = OnUi(form, Function() form.Chart1.Series(0).Points.Last())
        WaitFor(Function() OnUi(form, Function() form.Chart1.Series(0).Points.Last()) IsNot last, 10)
    End Sub

    Function LegendCell(form As frmMain, row As Integer, cell As Integer) As String
        Return OnUi(form, Function() form.Chart1.Legends(0).CustomItems(row).Cells(cell).Text)
    End Function

    ''' <summary>The name of frmMain's icon field that the tray icon shows.</summary>
    Function TrayIcon(form As frmMain) As String
        Dim icon As Object = OnUi(form, Function() form.NotifyIcon1.Icon)
        Return GetType(frmMain).GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).First(Function(f) f.FieldType Is GetType(Icon) AndAlso f.GetValue(form) Is icon).Name
    End Function

    ''' <summary>Whether the X server shows the form's window: xdotool finds only mapped windows.</summary>
    Function Mapped(form As Form) As Boolean
        Dim title As String = OnUi(form, Function() form.Text)
        Using p As Process = Process.Start(New ProcessStartInfo("xdotool", $"search --onlyvisible --name ""^{title}$"" ") With {.UseShellExecute = False, .RedirectStandardOutput = True})
            p.StandardOutput.ReadToEnd()
            p.WaitForExit()
            Return p.ExitCode = 0
        End Using
    End Function

    ''' <summary>A real click of the X server at a point of control.</summary>
    Sub Click(control As Control, x As Integer, y As Integer, Optional button As Integer = 1)
        Dim p As Point = OnUi(control, Function() control.PointToScreen(New Point(x, y)))
        Net.Run("xdotool", $"mousemove --sync {p.X} {p.Y} click {button}")
        Thread.Sleep(500)
    End Sub
End Module
