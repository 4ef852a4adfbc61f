' Stand-in for W10MPCL's registry helpers, over Microsoft.Win32.Registry (Mono keeps it in files).
Imports Microsoft.Win32

Namespace W10MPCL
    Public Class OperateRegistry
        ''' <summary>A stored DWORD as a Boolean (non-zero is True, or False when inverted).</summary>
        Public Shared Function REG_DWORD_Boolean_GetValue(root As RegistryKey, subKey As String, name As String, defaultValue As Boolean, inverted As Boolean) As Boolean
            Dim value As Object = GetValue(root, subKey, name)
            If value Is Nothing Then Return defaultValue
            Return (CInt(value) <> 0) Xor inverted
        End Function

        Public Shared Sub REG_DWORD_Boolean_SetValue(root As RegistryKey, subKey As String, name As String, value As Boolean, createKey As Boolean, inverted As Boolean)
            SetValue(root, subKey, name, If(value Xor inverted, 1, 0), RegistryValueKind.DWord, createKey)
        End Sub

        Public Shared Function REG_SZ_GetValue(root As RegistryKey, subKey As String, name As String, defaultValue As String) As String
            Dim value As Object = GetValue(root, subKey, name)
            Return If(value Is Nothing, defaultValue, CStr(value))
        End Function

        ''' <summary>Stores a string; expandable stores it as REG_EXPAND_SZ.</summary>
        Public Shared Sub REG_SZ_SetValue(root As RegistryKey, subKey As String, name As String, value As String, expandable As Boolean)
            SetValue(root, subKey, name, value, If(expandable, RegistryValueKind.ExpandString, RegistryValueKind.String), True)
        End Sub

        Public Shared Function REG_DWORD_GetValue(root As RegistryKey, subKey As String, name As String, defaultValue As Integer) As Integer
            Dim value As Object = GetValue(root, subKey, name)
            Return If(value Is Nothing, defaultValue, CInt(value))
        End Function

        ''' <summary>Stores a DWORD; a value equal to noValue removes the stored one instead.</summary>
        Public Shared Sub REG_DWORD_SetValue(root As RegistryKey, subKey As String, name As String, value As Integer, noValue As Integer)
            If value = noValue Then
                Using key As RegistryKey = root.OpenSubKey(subKey, True)
                    If key IsNot Nothing Then key.DeleteValue(name, False)
                End Using
            Else
                SetValue(root, subKey, name, value, RegistryValueKind.DWord, True)
            End If
        End Sub

        Private Shared Function GetValue(root As RegistryKey, subKey As String, name As String) As Object
            Using key As RegistryKey = root.OpenSubKey(subKey)
                Return If(key Is Nothing, Nothing, key.GetValue(name))
            End Using
        End Function

        Private Shared Sub SetValue(root As RegistryKey, subKey As String, name As String, value As Object, kind As RegistryValueKind, createKey As Boolean)
            Using key As RegistryKey = If(createKey, root.CreateSubKey(subKey), root.OpenSubKey(subKey, True))
                If key IsNot Nothing Then key.SetValue(name, value, kind)
            End Using
        End Sub
    End Class
End Namespace
