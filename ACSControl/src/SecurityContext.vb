Imports System.Security.Cryptography
Imports System.Text

''' <summary>
''' Holds the login state of one session through its own SqlAuthenticatorContext. UserName,
''' UserFullName and IsAuthenticated all read from that provider.
''' </summary>
Public Class SecurityContext

    Private _SqlProvider As SqlAuthenticatorContext

    Public Property Branch As TMTN_BRANCHES

    'Rol para administradores
    Public Shared Property AdminRole As String = "Administrator"

    Public Sub New()
        _SqlProvider = New SqlAuthenticatorContext()
    End Sub

    ''' <summary>
    ''' Hashes the ASCII bytes of key, so characters outside ASCII become '?' before hashing. The
    ''' result is "sha1:" followed by 40 lowercase hex digits. Login sends this string, not the raw
    ''' password.
    ''' </summary>
    Public Shared Function SHA1Encode(ByVal key As String) As String
        Dim objCsp = New SHA1CryptoServiceProvider()
        Dim byteHash() As Byte
        byteHash = Encoding.ASCII.GetBytes(key)
        byteHash = objCsp.ComputeHash(byteHash)
        Dim sAux As String = "sha1:"
        For Each b As Byte In byteHash
            sAux += b.ToString("x2").ToLower
        Next
        Return sAux
    End Function


    Public Function Login(ByVal Username As String,
                          ByVal Password As String,
                          ByVal Branch As TMTN_BRANCHES) As Boolean

        Try
            ' Any LoginService failure logs out and is replaced by a generic message, and Branch
            ' is set only after LoginService returns without error.
            Try
                'Aplicamos la codificacion del password a SHA1
                _SqlProvider.LoginService(Username, SHA1Encode(Password), Branch.BRC_ID)
            Catch ex As Exception
                Logout()
                Throw New Exception("Usuario no autorizado!")
            End Try

            Me.Branch = Branch

            ' Reads the provider's state, so a LoginService call that returns normally without
            ' authenticating yields False.
            Return IsAuthenticated
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Errors from LogoutService are only written to debug output, so a failed logout does not stop
    ''' the caller.
    ''' </summary>
    Public Sub Logout()
        Try
            _SqlProvider.LogoutService()
        Catch ex As Exception
            Debug.WriteLine(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when no user is authenticated, as UserName does.
    ''' </summary>
    Public ReadOnly Property UserFullName As String
        Get
            If IsAuthenticated Then
                Return _SqlProvider.User.USR_DESCRIPTION
            End If
            Return Nothing
        End Get

    End Property

    Public ReadOnly Property UserName As String
        Get
            If IsAuthenticated Then
                Return _SqlProvider.UserName
            End If
            Return Nothing

        End Get
    End Property

    Public ReadOnly Property IsAuthenticated As Boolean
        Get
            Return _SqlProvider.IsAuthenticated
        End Get
    End Property

End Class
