''' <summary>
''' Entity row carrying a user name, numeric id and creation time.
''' </summary>
Public Class ALL_USERS

    Public Property USERNAME As String

    Public Property USER_ID As Decimal

    Public Property CREATED As DateTime

End Class
