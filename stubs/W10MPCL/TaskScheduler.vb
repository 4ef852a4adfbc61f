' Stand-in for W10MPCL's wrapper of Windows' Task Scheduler. Each logon task is a small file
' under the user's application data, Tasks\folder\name, holding its command and its arguments.
Imports System.IO

Namespace W10MPCL
    Public Class TaskScheduler
        Private Shared Function FolderPath(folder As String) As String
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), "Tasks", folder)
        End Function

        Public Shared Sub CreateTaskOnLog(name As String, exePath As String, args As String, folder As String)
            Directory.CreateDirectory(FolderPath(folder))
            File.WriteAllLines(Path.Combine(FolderPath(folder), name), {exePath, args})
        End Sub

        Public Shared Sub DeleteTask(name As String, folder As String)
            File.Delete(Path.Combine(FolderPath(folder), name))
        End Sub

        ''' <summary>A task of the folder runs exePath with args; an empty args matches any.</summary>
        Public Shared Function TaskExist(exePath As String, args As String, folder As String) As Boolean
            If Not Directory.Exists(FolderPath(folder)) Then Return False
            For Each task As String In Directory.GetFiles(FolderPath(folder))
                Dim lines As String() = File.ReadAllLines(task)
                If lines.Length = 2 AndAlso lines(0) = exePath AndAlso (args = "" OrElse lines(1) = args) Then Return True
            Next
            Return False
        End Function
    End Class
End Namespace
