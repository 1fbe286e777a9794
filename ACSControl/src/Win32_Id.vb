''' <summary>
''' Identifier of this machine: LoginFrm shows it and keeps it in AppModule.MachineId, and it is matched
''' against TMTN_SYNC_FLOW.SFW_LOCALHOST_UID. It is the system's machine id (/etc/machine-id) where
''' present, else the machine name. The flag does not change the result.
''' </summary>
Public Class Win32_Id
    Public Function MachineId(ByVal Flag As Boolean) As String
        If IO.File.Exists("/etc/machine-id") Then Return IO.File.ReadAllText("/etc/machine-id").Trim()
        Return Environment.MachineName
    End Function
End Class
