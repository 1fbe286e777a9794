''' <summary>
''' Entity for one reader terminal installed at a branch, with its serial, IP address, movement
''' type, enabled flag, audit fields and version number.
''' </summary>
Public Class TMTN_DEVICES
    'Primery Key	: DEV Device 
    Public Property DEV_ID As Long
    'Logic key Device 
    Public Property DEV_CODE As String
    'Tên máy
    Public Property DEV_NAME As String
    'Mô tả máy
    Public Property DEV_DESCRIPTION As String
    'Loại máy
    Public Property DEV_TYPE_ID As Long
    'Serial máy
    Public Property DEV_SERIAL As String
    'Ip máy
    Public Property DEV_IP_ADRRESS As String
    'Chi nhánh
    Public Property DEV_BRANCH_ID As Decimal
    'Loại chấm công
    Public Property DEV_MOVEMENT_TYPE As String
    'Trạng thái hoạt đông G/N
    Public Property DEV_ENABLED As String
    'Người tạo
    Public Property DEV_CREATED_BY As String
    'Thời gian tạo
    Public Property DEV_CREATED_ON As Date
    'Người cập nhật
    Public Property DEV_MODIFIED_BY As String
    'Thời gian cập nhật
    Public Property DEV_MODIFIED_ON As Date
    'Phiên bản
    Public Property DEV_VERSION As Long
    'Trạng thái xóa
    Public Property DEV_DELETED As String
    ''' <summary>
    ''' Both navigation properties are Overridable so that Entity Framework proxies can lazy-load
    ''' the related branch and device type.
    ''' </summary>
    Public Overridable Property TMTN_BRANCHES As TMTN_BRANCHES
    Public Overridable Property TMTN_DEVICE_TYPES As TMTN_DEVICE_TYPES
End Class
