' Stand-in for the W10MPCL shared library (the program maker's, which can't be had):
' what identifies the running program, its boot argument and its single-instance check.
Imports System.IO
Imports System.Reflection
Imports System.Runtime.CompilerServices

Namespace W10MPCL
    Public Class SoftwareInfo
        ''' <summary>HKCU subkey of the program's settings: Software\company\title.</summary>
        Public Shared ReadOnly Property SubProgramRegistryConfigKey As String
            <MethodImpl(MethodImplOptions.NoInlining)>
            Get
                Return ConfigKeyOf(If(Assembly.GetEntryAssembly(), Assembly.GetCallingAssembly()))
            End Get
        End Property

        Friend Shared Function ConfigKeyOf(program As Assembly) As String
            Return "Software\" & CompanyOf(program) & "\" & TitleOf(program)
        End Function

        Friend Shared Function TitleOf(program As Assembly) As String
            Dim title = program.GetCustomAttribute(Of AssemblyTitleAttribute)()
            Return If(title Is Nothing OrElse title.Title = "", program.GetName().Name, title.Title)
        End Function

        Private Shared Function CompanyOf(program As Assembly) As String
            Dim company = program.GetCustomAttribute(Of AssemblyCompanyAttribute)()
            Return If(company Is Nothing, "", company.Company)
        End Function
    End Class

    Public Class PublicEnum
        Public Enum EnumBootArg
            SilentStart
        End Enum
    End Class

    Public Class DetectWindowsVersion
        ''' <summary>Windows 10 or later; Mono's Unix stands in for Windows here.</summary>
        Public Shared Function WindowsVersionOK() As Boolean
            Dim os = Environment.OSVersion
            Return os.Platform = PlatformID.Unix OrElse (os.Platform = PlatformID.Win32NT AndAlso os.Version.Major >= 10)
        End Function
    End Class

    Public Class InstanceRunning
        Private Shared lockFile As FileStream

        ''' <summary>
        ''' True when another process of this program holds its lock file. The lock is a
        ''' process-wide record lock, taken at the first call and kept until the process ends.
        ''' </summary>
        <MethodImpl(MethodImplOptions.NoInlining)>
        Public Shared Function InstanceRunning() As Boolean
            If lockFile IsNot Nothing Then Return False
            Dim program = If(Assembly.GetEntryAssembly(), Assembly.GetCallingAssembly())
            Dim path As String = IO.Path.Combine(IO.Path.GetTempPath(), SoftwareInfo.ConfigKeyOf(program).Replace("\", "_") & ".lock")
            Dim stream As New FileStream(path, FileMode.OpenOrCreate, FileAccess.ReadWrite, FileShare.ReadWrite)
            Try
                stream.Lock(0, 1)
            Catch ex As IOException
                stream.Dispose()
                Return True
            End Try
            lockFile = stream
            Return False
        End Function
    End Class
End Namespace
