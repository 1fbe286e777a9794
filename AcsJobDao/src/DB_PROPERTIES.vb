''' <summary>
''' Key/value row; ServiceXESys.InitializeProperties writes its BRANCH_ID entry.
''' </summary>
Public Class DB_PROPERTIES

    Public Property KEY As String

    Public Property VALUE As String

End Class
