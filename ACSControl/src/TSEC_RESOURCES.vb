''' <summary>
''' Holds one resource record as plain data. Each scalar property reads and writes its own private
''' backing field with no checks, so any value, including a Nothing string, is stored exactly as
''' given. An unset DateTime property stays at DateTime.MinValue and an unset Long stays at zero.
''' The TSEC_GROUP_RESOURCES collection links the resource to its group entries and starts as an
''' empty HashSet, so callers can add to it at once without a null check.
''' </summary>
Public Class TSEC_RESOURCES
    Private _RSC_ID As Long
    Public Property RSC_ID() As Long
        Get
            Return _RSC_ID
        End Get
        Set(value As Long)
            _RSC_ID = value
        End Set
    End Property
    Private _RSC_NAME As String
    Public Property RSC_NAME() As String
        Get
            Return _RSC_NAME
        End Get
        Set(value As String)
            _RSC_NAME = value
        End Set
    End Property
    Private _RSC_DESCRIPTION As String
    Public Property RSC_DESCRIPTION() As String
        Get
            Return _RSC_DESCRIPTION
        End Get
        Set(value As String)
            _RSC_DESCRIPTION = value
        End Set
    End Property
    Private _RSC_CREATED_BY As String
    Public Property RSC_CREATED_BY() As String
        Get
            Return _RSC_CREATED_BY
        End Get
        Set(value As String)
            _RSC_CREATED_BY = value
        End Set
    End Property
    Private _RSC_CREATED_ON As DateTime
    Public Property RSC_CREATED_ON() As DateTime
        Get
            Return _RSC_CREATED_ON
        End Get
        Set(value As DateTime)
            _RSC_CREATED_ON = value
        End Set
    End Property
    Private _RSC_MODIFIED_BY As String
    Public Property RSC_MODIFIED_BY() As String
        Get
            Return _RSC_MODIFIED_BY
        End Get
        Set(value As String)
            _RSC_MODIFIED_BY = value
        End Set
    End Property
    Private _RSC_MODIFIED_ON As DateTime
    Public Property RSC_MODIFIED_ON() As DateTime
        Get
            Return _RSC_MODIFIED_ON
        End Get
        Set(value As DateTime)
            _RSC_MODIFIED_ON = value
        End Set
    End Property
    Private _RSC_VERSION As Long
    Public Property RSC_VERSION() As Long
        Get
            Return _RSC_VERSION
        End Get
        Set(value As Long)
            _RSC_VERSION = value
        End Set
    End Property
    ''' <summary>
    ''' The deleted marker is a String rather than a Boolean, so its meaning depends entirely on the
    ''' text callers store; this class never interprets it.
    ''' </summary>
    Private _RSC_DELETED As String
    Public Property RSC_DELETED() As String
        Get
            Return _RSC_DELETED
        End Get
        Set(value As String)
            _RSC_DELETED = value
        End Set
    End Property
    ''' <summary>
    ''' Overridable lets a derived class replace this property. The HashSet rejects an added entry
    ''' only when the element type's Equals and GetHashCode report it as already present.
    ''' </summary>
    Public Overridable Property TSEC_GROUP_RESOURCES() As ICollection(Of TSEC_GROUP_RESOURCES) = New HashSet(Of TSEC_GROUP_RESOURCES)()
End Class
