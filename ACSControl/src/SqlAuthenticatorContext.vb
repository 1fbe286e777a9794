Public Class SqlAuthenticatorContext
    Public Property User As TSEC_USERS
    'Arreglo de los roles asignados
    Private _roles As List(Of String)

    'instancia del servicio
    Dim ServiceSecure As SecureService
    Public Sub New()

        'Para el ejemplo creamos el servicio directamente

        'En un ambiente tipo multicapa debe usarse un statefull service
        'o en su defecto el authenticador se crea despues de autenticar.

        'El statefull service debe ser instanciado en la capa anterior al authenticator
        ': WCF, web.

        'Aqui, para el ejemplo, se crea directamente.
        ServiceSecure = New SecureService()

    End Sub

    Public Function LoginService(ByVal Username As String, ByVal Password As String, ByVal BranchId As Long) As Boolean

        Try
            'Llama al servicio para validar si el usuario existe
            User = ServiceSecure.Authenticate(Username, Password, BranchId)

            'Creamos el arreglo de roles para el usuario
            _roles = New List(Of String)

            'Aqui se cargarian los roles si utiliza permisos por roles.
            Return IsAuthenticated()

        Catch ex As Exception

            Debug.WriteLine(ex.Message)
            Throw ex

        End Try

    End Function

    Public Sub LogoutService()
        User = Nothing
    End Sub

    Public Function IsAuthenticated() As Boolean
        Return Not (User Is Nothing)
    End Function

    Public Function UserInRole(ByVal role As String) As Boolean

        ' Valida si el rol esta en la lista de roles asignados
        Try
            For Each r As String In _roles
                If r.CompareTo(role) = 0 Then
                    Return True
                End If
            Next
            Return False
        Catch
            Return False
        End Try
    End Function


    'Obtiene el nombre del usuario autenticado
    Public ReadOnly Property UserName As String
        Get
            If IsAuthenticated() Then
                Return User.USR_NAME
            End If
            Return "Anonymous"
        End Get
    End Property

End Class
