''' <summary>
''' A branch (site) of a city. Login lists the enabled branches of the chosen city.
''' </summary>
Public Class TMTN_BRANCHES
    Public Property BRC_ID As Long
    Public Property BRC_NAME As String
    Public Property BRC_DESCRIPTION As String
    Public Property BRC_CITY_ID As Long
    Public Property BRC_ENABLED As String
    Public Property BRC_DELETED As String
End Class
