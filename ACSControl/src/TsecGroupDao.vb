''' <summary>
''' Data Access Object for table TSEC_GROUPS. Changes are only staged on Context; the caller saves.
''' </summary>
Public Class TsecGroupDao

    Private Context As AcsContext

    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    ''' <summary>
    ''' With Admin False the administrator groups (GRP_ADMIN "Y") are left out.
    ''' </summary>
    Public Function GetList(ByVal Admin As Boolean) As List(Of TSEC_GROUPS)
        Return GetListByName(String.Empty, Admin)
    End Function

    Public Function GetListByName(ByVal Name As String, ByVal Admin As Boolean) As List(Of TSEC_GROUPS)
        Return (From o In Context.TSEC_GROUPS
                Where o.GRP_DELETED = "N" AndAlso (Admin Or o.GRP_ADMIN = "N") AndAlso o.GRP_NAME.ToLower.Contains(Name.ToLower)
                Select o
                Order By o.GRP_NAME.ToLower).ToList()
    End Function

    Public Function Create(ByRef o As TSEC_GROUPS, ByVal UName As String) As TSEC_GROUPS
        o.GRP_CREATED_BY = UName
        o.GRP_CREATED_ON = DateTime.Now
        o.GRP_MODIFIED_BY = UName
        o.GRP_MODIFIED_ON = DateTime.Now
        o.GRP_VERSION = 1
        o.GRP_DELETED = "N"
        o.GRP_ID = Util.GetSequence("TSEC_GROUPS_SEQ", Context)
        Context.TSEC_GROUPS.Add(o)
        Return o
    End Function

    Public Function Update(ByRef o As TSEC_GROUPS, ByVal UName As String) As TSEC_GROUPS
        Dim g = Context.TSEC_GROUPS.Find(o.GRP_ID)
        g.GRP_NAME = o.GRP_NAME
        g.GRP_DESCRIPTION = o.GRP_DESCRIPTION
        g.GRP_MODIFIED_BY = UName
        g.GRP_MODIFIED_ON = DateTime.Now
        g.GRP_VERSION += 1
        Return g
    End Function

    ''' <summary>
    ''' Soft delete: the group stays, flagged "Y".
    ''' </summary>
    Public Sub Delete(ByRef o As TSEC_GROUPS, ByVal UName As String)
        Dim g = Context.TSEC_GROUPS.Find(o.GRP_ID)
        g.GRP_DELETED = "Y"
        g.GRP_MODIFIED_BY = UName
        g.GRP_MODIFIED_ON = DateTime.Now
        g.GRP_VERSION += 1
    End Sub

End Class
