' Stand-in for W10MPCL's licence check. It always answers "not registered": no key, setting,
' file, argument or date passes it. Only a test's own call may set Registered.
Namespace W10MPCL
    Public Class RegisterPWDOK
        Public Shared Registered As Boolean

        Public Shared Function RegisteredAndPasswordOK(owner As IWin32Window) As Boolean
            If Registered Then Return True
            MessageBox.Show(owner, "This copy is not registered.", "Registration", MessageBoxButtons.OK, MessageBoxIcon.Stop)
            Return False
        End Function
    End Class
End Namespace
