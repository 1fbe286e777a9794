''' <summary>
''' Data Access Object for table TMTN_UID_TYPES.
''' </summary>
Public Class TmtnUidTypesDao

    ''' <summary>
    ''' Context from the constructor, used by the single query below.
    ''' </summary>
    Dim Context As AcsContext

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    ''' <summary>
    ''' Returns every UID type whose UIT_DELETED flag is "N", read through the shared context.
    ''' </summary>
    Public Function GetList() As List(Of TMTN_UID_TYPES)
        Try
            Return (From o As TMTN_UID_TYPES In Context.TMTN_UID_TYPES
                                                       Where o.UIT_DELETED = "N"
                                                       Select o
                                                   Order By o.UIT_DELETED).ToList()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
