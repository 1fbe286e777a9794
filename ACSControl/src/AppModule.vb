' Public module fields share a repository URL, machine id and two ResX resource sets across the
' program.
Imports System.Resources

Module AppModule
    Public CurrentRepositoyUrl As String
    Public MachineId As String
    Public ResXResourceSet1 As ResXResourceSet
    Public ResXResourceSet2 As ResXResourceSet
End Module
