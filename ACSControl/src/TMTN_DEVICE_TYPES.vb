''' <summary>
''' Entity for one kind of reader terminal. Besides its code and name, it keeps who created and last
''' changed it, when, and a version number.
''' </summary>
Public Class TMTN_DEVICE_TYPES
    'Primery Key	: DVT Device type
    Public Property DVT_ID As Long
    'Logic key Device 
    Public Property DVT_CODE As String
    'Tên loại máy
    Public Property DVT_NAME As String
    'Chi tiết về loại máy
    Public Property DVT_DESCRIPTION As String
    'Người tạo
    Public Property DVT_CREATED_BY As String
    'Thời gian tạo
    Public Property DVT_CREATED_ON As Date
    'Người cập nhật
    Public Property DVT_MODIFIED_BY As String
    'Thời gian cập nhật
    Public Property DVT_MODIFIED_ON As Date
    'Phiên bản
    Public Property DVT_VERSION As Long
    'Trạng thái xóa
    Public Property DVT_DELETED As String
    Public Overridable Property TMTN_DEVICES As ICollection(Of TMTN_DEVICES) = New HashSet(Of TMTN_DEVICES)
    ''' <summary>
    ''' Starts as an empty set, so items can be added to a new instance without a Nothing check.
    ''' Overridable lets Entity Framework proxies lazy-load it.
    ''' </summary>
    Public Overridable Property TMTN_FINGERPRINTS As ICollection(Of TMTN_FINGERPRINTS) = New HashSet(Of TMTN_FINGERPRINTS)
End Class
