''' <summary>
''' List of the grid's grouped layout. SetGroupState records the state asked for its groups
''' (Collapsible lets a user fold a group). Mono's ListView draws groups without folding, so there
''' the state is only kept.
''' </summary>
Public Class BRIVIVIAListView
    Inherits ListView

    Public Property GroupState As ListViewGroupState

    Public Sub SetGroupState(ByVal State As ListViewGroupState)
        GroupState = State
    End Sub

End Class

Public Enum ListViewGroupState As Integer
    Normal = 0
    Collapsible = 8
End Enum
