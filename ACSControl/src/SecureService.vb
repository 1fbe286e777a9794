''' <summary>
''' Provides security and maintenance queries: menu items, user authentication, version checks and
''' the resources granted to a user. Each method opens its own AcsContext in a Using block, hands it
''' to a DAO and returns the DAO's result before the context is disposed. No state carries over
''' between calls, so the methods can be called in any order.
''' </summary>
Public Class SecureService

    Private TsecUsersDao As TsecUsersDao

    Public Function TmtnMenuItemsGetList() As List(Of TMTN_MENU_ITEMS)
        Try
            Using acs_context As New AcsContext()
                Dim dao As New TmtnMenuItemsDao(acs_context)

                'Consulta el listado del resultado
                Return dao.GetList()

            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Turns a Nothing result from the DAO into an exception, so callers get either a user or an
    ''' exception, never Nothing.
    ''' </summary>
    Public Function Authenticate(ByVal Username As String,
                            ByVal Password As String,
                            ByVal BranchId As Long) As TSEC_USERS

        Try
            Using acs_context As New AcsContext()
                Dim dao As New TsecUsersDao(acs_context)

                ' Consulta el listado del resultado
                Dim r As TSEC_USERS = dao.Authenticate(Username, Password, BranchId)

                ' Retorna si existe el usuario con la contraseña
                If r Is Nothing Then Throw New Exception("Usuario no autorizado!")
                Return r

            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the DAO's verdict on whether AppVersion is enabled for the given Type.
    ''' </summary>
    Public Function TmntVersionControlEnableVersion(ByVal AppVersion As String,
                                                   ByVal Type As String) As Boolean
        Try
            Using acs_context As New AcsContext()
                Dim dao As New TmtnVersionControlDao(acs_context)

                'Consulta el listado del resultado
                Return dao.ValidateVersion(AppVersion, Type)

            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the resource names the DAO lists for UName.
    ''' </summary>
    Public Function TsecResourcesByUserList(ByVal UName As String) As List(Of String)
        Try
            Using acs_context As New AcsContext()
                Dim dao As New TsecResourcesDao(acs_context)

                'Consulta el listado del resultado
                Return dao.GetListByUser(UName)

            End Using
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
