''' <summary>
''' Entity for one employee group in a hierarchy. EGP_PARENT_ID is Nullable, so a group may have no
''' parent value at all.
''' </summary>
Public Class TMTN_EMPLOYEE_GROUPS
    'Primery Key	: HG- Job group
    Public Property EGP_ID As Long
    'Logic key Job group
    Public Property EGP_CODE As String
    'Tên nhóm
    Public Property EGP_NAME As String
    'Chi tiết về nhóm
    Public Property EGP_DESCRIPTION As String
    'Trạng thái hoạt động
    Public Property EGP_ENABLED As String
    'Nhóm cha
    Public Property EGP_PARENT_ID As Nullable(Of Long)
    'Người tạo
    Public Property EGP_CREATED_BY As String
    'Thời gian tạo
    Public Property EGP_CREATED_ON As Date
    'Người cập nhật
    Public Property EGP_MODIFIED_BY As String
    'Thời gian cập nhật
    Public Property EGP_MODIFIED_ON As Date
    'Phiên bản
    Public Property EGP_VERSION As Long
    'Trạng thái xóa
    Public Property EGP_DELETED As String
    ''' <summary>
    ''' Collection of groups of the same type. It starts as an empty set, as the employee collection
    ''' below does, so adding needs no Nothing check.
    ''' </summary>
    Public Overridable Property TMTN_EMPLOYEE_GROUPS1 As ICollection(Of TMTN_EMPLOYEE_GROUPS) = New HashSet(Of TMTN_EMPLOYEE_GROUPS)
    Public Overridable Property TMTN_EMPLOYEE_GROUPS2 As TMTN_EMPLOYEE_GROUPS
    Public Overridable Property TMTN_EMPLOYEES As ICollection(Of TMTN_EMPLOYEES) = New HashSet(Of TMTN_EMPLOYEES)

End Class
