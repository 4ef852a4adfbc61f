' Stores the program's user settings: starting with Windows is kept as a logon task in the task
' scheduler, while the tray, chart, axis-unit and color settings are values in the current user's
' registry hive. Each getter supplies a fallback when nothing is stored. The logon task starts the
' executable with the SilentStart argument, which Main checks.
Imports W10MPCL
Imports Microsoft.Win32
Module Module_Config
    ''' <summary>
    ''' Registry subkey used by most properties below; each value's name comes from NameOf, so a
    ''' property's name is also its registry value name.
    ''' </summary>
    Public configKeyName As String = SoftwareInfo.SubProgramRegistryConfigKey
    Public appTitle As String = My.Application.Info.Title

    Public Property StartWithWindows As Boolean

        Get
            ' Queries the scheduler on every read instead of caching the state; the lookup is by
            ' executable path, while the setter names the task by appTitle.
            Return TaskScheduler.TaskExist(Application.ExecutablePath, "", My.Application.Info.CompanyName)
        End Get
        Set(value As Boolean)
            If value = True Then
                ' The task's argument is the SilentStart member name as text, which Main compares
                ' with its single command-line argument.
                TaskScheduler.CreateTaskOnLog(appTitle, Application.ExecutablePath, PublicEnum.EnumBootArg.SilentStart.ToString, My.Application.Info.CompanyName)
            Else
                TaskScheduler.DeleteTask(appTitle, My.Application.Info.CompanyName)
            End If
        End Set
    End Property
    Public Property MinToTray As Boolean
        Get
            Return OperateRegistry.REG_DWORD_Boolean_GetValue(Registry.CurrentUser, configKeyName, NameOf(MinToTray), False, False)
        End Get
        Set(value As Boolean)
            OperateRegistry.REG_DWORD_Boolean_SetValue(Registry.CurrentUser, configKeyName, NameOf(MinToTray), value, True, False)
        End Set
    End Property

    Public Property DisableNetworkIcon As Boolean
        Get
            Return OperateRegistry.REG_DWORD_Boolean_GetValue(Registry.CurrentUser, NameOf(DisableNetworkIcon), NameOf(DisableNetworkIcon), False, False)
        End Get
        Set(value As Boolean)
            OperateRegistry.REG_DWORD_Boolean_SetValue(Registry.CurrentUser, NameOf(DisableNetworkIcon), NameOf(DisableNetworkIcon), value, True, False)
        End Set
    End Property
    Public Property RegSeriesChartType As String
        Get
            ' Stored as the enum member's name, so "Area" is both the stored form and the
            ' fallback.
            Return OperateRegistry.REG_SZ_GetValue(Registry.CurrentUser, configKeyName, NameOf(RegSeriesChartType), ChartTypes.Area.ToString())
        End Get
        Set(value As String)
            OperateRegistry.REG_SZ_SetValue(Registry.CurrentUser, configKeyName, NameOf(RegSeriesChartType), value, False)
        End Set
    End Property
    Public Property YAxisUnit As FormatUnit.EnumSizeUnit
        Get
            ' The enum is stored as its underlying integer, with BYTE as the fallback.
            Return OperateRegistry.REG_DWORD_GetValue(Registry.CurrentUser, configKeyName, NameOf(YAxisUnit), FormatUnit.EnumSizeUnit.BYTE)
        End Get
        Set(value As FormatUnit.EnumSizeUnit)
            OperateRegistry.REG_DWORD_SetValue(Registry.CurrentUser, configKeyName, NameOf(YAxisUnit), value, -2)
        End Set
    End Property
    Public Property ReceivedColor As Color
        Get
            ' -2 is both the fallback passed in and the "not stored" marker tested below, which
            ' gives DarkOrange; any other value is the ARGB integer written by ToArgb, e.g. opaque
            ' red 0xFFFF0000 reads back as -65536.
            Dim iResult As Integer = OperateRegistry.REG_DWORD_GetValue(Registry.CurrentUser, configKeyName, NameOf(ReceivedColor), -2)
            If iResult = -2 Then
                Return Color.DarkOrange
            Else
                Return Color.FromArgb(iResult)
            End If
        End Get
        Set(value As Color)
            OperateRegistry.REG_DWORD_SetValue(Registry.CurrentUser, configKeyName, NameOf(ReceivedColor), value.ToArgb, -2)
        End Set
    End Property
    Public Property SentColor As Color
        Get
            Dim iResult As Integer = OperateRegistry.REG_DWORD_GetValue(Registry.CurrentUser, configKeyName, NameOf(SentColor), -2)
            ' Same -2 marker scheme as ReceivedColor, with DarkBlue as the fallback.
            If iResult = -2 Then
                Return Color.DarkBlue
            Else
                Return Color.FromArgb(iResult)
            End If
        End Get
        Set(value As Color)
            OperateRegistry.REG_DWORD_SetValue(Registry.CurrentUser, configKeyName, NameOf(SentColor), value.ToArgb, -2)
        End Set
    End Property
End Module
