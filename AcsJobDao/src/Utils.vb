Imports Microsoft.Win32

Public Class Utils

    ''' <summary>
    ''' Returns the BranchId value stored under the ACSReader key in HKLM, or 0 when the key or
    ''' value is absent or the key cannot be created for lack of permission.
    ''' </summary>
    Public Shared Function GetBranchId() As Long
        Try
            Dim BranchId As Long = 0
            ' Visual Basic strings have no escapes, so each "\\" stays two backslash characters in
            ' the path.
            Dim keyApp As String = "SOFTWARE\\WOW6432Node\\ACSReader"

            Logger.i("keyApp=" & keyApp, True, New StackFrame(True))
            ' This 64-bit view is only logged; the lookups below go through Registry.LocalMachine.
            Dim localMachine64 As RegistryKey = RegistryKey.OpenBaseKey(RegistryHive.LocalMachine, RegistryView.Registry64)

            Logger.i("localMachine64=" & localMachine64.ToString(), True, New StackFrame(True))
            ' Opened read-only, so read access to the key is enough.
            Dim rKeyApp As RegistryKey = Registry.LocalMachine.OpenSubKey(keyApp, False)

            Logger.i("rKeyApp=" & If(rKeyApp Is Nothing, "Nothing", rKeyApp.ToString()), True, New StackFrame(True))

            ' A newly created key holds no BranchId value, so 0 is returned.
            If rKeyApp Is Nothing Then
                Try
                    rKeyApp = Registry.LocalMachine.CreateSubKey(keyApp)
                Catch createEx As Exception When TypeOf createEx Is System.UnauthorizedAccessException OrElse TypeOf createEx Is System.Security.SecurityException
                    ' A permission failure on creation yields 0 rather than an exception.
                    Return BranchId
                End Try
            End If

            Try
                If Not rKeyApp.GetValue("BranchId") Is Nothing Then
                    ' CLng throws if the stored value cannot convert to Long.
                    BranchId = CLng(rKeyApp.GetValue("BranchId"))
                    Logger.i("BranchId=" & BranchId, True, New StackFrame(True))

                End If
            Finally
                Logger.i("rKeyApp.Close()" & vbCr, True, New StackFrame(True))
                rKeyApp.Close()
            End Try

            Return BranchId

        Catch ex As Exception
            ' Any other failure, including a bad conversion, reaches the caller.
            Throw ex
        End Try
    End Function

End Class
