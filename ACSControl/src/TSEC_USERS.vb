''' <summary>
''' Holds one user record as plain data. Each scalar property passes straight through to its private
''' backing field with no validation, so a Nothing string is kept as given. An unset DateTime stays
''' at DateTime.MinValue and an unset Long stays at zero. Two collections start as empty HashSets,
''' so callers can add to them without a null check. TMTN_BRANCH_MEMBERS links the user to branch
''' memberships, and TSEC_GROUP_MEMBERS links the user to group memberships.
''' </summary>
Public Class TSEC_USERS
    Private _USR_ID As Long
    Public Property USR_ID() As Long
        Get
            Return _USR_ID
        End Get
        Set(value As Long)
            _USR_ID = value
        End Set
    End Property
    Private _USR_NAME As String
    Public Property USR_NAME() As String
        Get
            Return _USR_NAME
        End Get
        Set(value As String)
            _USR_NAME = value
        End Set
    End Property
    ''' <summary>
    ''' The password text is stored and returned exactly as set; this class applies no
    ''' transformation or check to it.
    ''' </summary>
    Private _USR_PASSWORD As String
    Public Property USR_PASSWORD() As String
        Get
            Return _USR_PASSWORD
        End Get
        Set(value As String)
            _USR_PASSWORD = value
        End Set
    End Property
    Private _USR_DESCRIPTION As String
    Public Property USR_DESCRIPTION() As String
        Get
            Return _USR_DESCRIPTION
        End Get
        Set(value As String)
            _USR_DESCRIPTION = value
        End Set
    End Property
    Private _USR_CREATED_BY As String
    Public Property USR_CREATED_BY() As String
        Get
            Return _USR_CREATED_BY
        End Get
        Set(value As String)
            _USR_CREATED_BY = value
        End Set
    End Property
    Private _USR_CREATED_ON As DateTime
    Public Property USR_CREATED_ON() As DateTime
        Get
            Return _USR_CREATED_ON
        End Get
        Set(value As DateTime)
            _USR_CREATED_ON = value
        End Set
    End Property
    Private _USR_MODIFIED_BY As String
    Public Property USR_MODIFIED_BY() As String
        Get
            Return _USR_MODIFIED_BY
        End Get
        Set(value As String)
            _USR_MODIFIED_BY = value
        End Set
    End Property
    Private _USR_MODIFIED_ON As DateTime
    Public Property USR_MODIFIED_ON() As DateTime
        Get
            Return _USR_MODIFIED_ON
        End Get
        Set(value As DateTime)
            _USR_MODIFIED_ON = value
        End Set
    End Property
    Private _USR_VERSION As Long
    Public Property USR_VERSION() As Long
        Get
            Return _USR_VERSION
        End Get
        Set(value As Long)
            _USR_VERSION = value
        End Set
    End Property
    ''' <summary>
    ''' The deleted marker is free text, not a Boolean, and nothing here restricts or interprets its
    ''' value.
    ''' </summary>
    Private _USR_DELETED As String
    Public Property USR_DELETED() As String
        Get
            Return _USR_DELETED
        End Get
        Set(value As String)
            _USR_DELETED = value
        End Set
    End Property
    ''' <summary>
    ''' Both collection properties are Overridable, so a derived class may replace them. Duplicates
    ''' are rejected only as the element type's equality defines them.
    ''' </summary>
    Public Overridable Property TMTN_BRANCH_MEMBERS() As ICollection(Of TMTN_BRANCH_MEMBERS) = New HashSet(Of TMTN_BRANCH_MEMBERS)()
    Public Overridable Property TSEC_GROUP_MEMBERS() As ICollection(Of TSEC_GROUP_MEMBERS) = New HashSet(Of TSEC_GROUP_MEMBERS)()
End Class
