Imports Microsoft.Win32

''' <summary>
''' NUnit runs this fixture once before any test. Deleting the pair first stops a pair left from an
''' earlier run from making the ip link add command fail.
''' </summary>
<SetUpFixture>
Public Class Setup
    <OneTimeSetUp>
    Public Sub CreateNetwork()
        Net.DeletePair(0)
        Net.CreatePair(0)
    End Sub
End Class

''' <summary>Each test starts from no stored settings and the program's own title.</summary>
Public MustInherit Class ProgramTest
    ''' <summary>
    ''' The title is read once, before any test has changed it, so every test can restore it.
    ''' </summary>
    Private Shared ReadOnly programTitle As String = Module_Config.appTitle
    Protected form As frmMain

    <SetUp>
    Public Sub ClearSettings()
        ' With False as the second argument, a missing key raises no error, so a first run starts
        ' the same way as a later one.
        Registry.CurrentUser.DeleteSubKeyTree(Module_Config.configKeyName, False)
        Module_Config.appTitle = programTitle
    End Sub

    <TearDown>
    Public Sub StopForm()
        If form IsNot Nothing Then StopProgram(form)
        form = Nothing
    End Sub
End Class
