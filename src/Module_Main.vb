' Program entry point: flags a start made by the logon task when the only argument is SilentStart,
' then passes control to frmMain through FormSetting.SubMainStart.
Imports W10MPCL
Module Module_Main
    Public AddedStartMenuDataTable As DataTable
    Public blnStartByTask As Boolean = False

    <STAThread>
    Sub Main(ByVal comArg() As String)
        ' Any other argument count leaves blnStartByTask False.
        If comArg.Length = 1 Then
            If comArg(0) = PublicEnum.EnumBootArg.SilentStart.ToString() Then
                blnStartByTask = True
            End If
        End If
        Call FormSetting.SubMainStart(Of frmMain)()
    End Sub
End Module
