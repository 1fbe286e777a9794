''' <summary>
''' Creates, reads and soft-deletes rows that link a group id to a member id, all through the
''' AcsContext given to the constructor. Create stamps audit fields and a sequence id, then stages
''' the row with Add. Delete and Unlink set GRM_DELETED to "Y" instead of removing the row, and
''' every read here keeps only "N" rows. Nothing here saves the context, so callers must persist
''' writes.
''' </summary>
Public Class TsecGroupMembersDao

    Private Context As AcsContext

    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetUID() As Long
        Try
            ' Create draws its own value from this same sequence and overwrites GRM_ID, so an id
            ' fetched here is not the one Create assigns, and calling both uses up two values.
            Return Util.GetSequence("TSEC_GROUP_MEMBERS_SEQ", Context)

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Create(ByRef o As TSEC_GROUP_MEMBERS, ByVal UName As String) As TSEC_GROUP_MEMBERS
        Try
            o.GRM_CREATED_BY = UName
            o.GRM_CREATED_ON = DateTime.Now
            o.GRM_MODIFIED_BY = UName
            o.GRM_MODIFIED_ON = DateTime.Now
            ' Version starts at 1 and rises by one on each Delete or Unlink, so a new row that is
            ' then deleted holds 2.
            o.GRM_VERSION = 1
            o.GRM_DELETED = "N"
            o.GRM_ID = Util.GetSequence("TSEC_GROUP_MEMBERS_SEQ", Context)
            Context.TSEC_GROUP_MEMBERS.Add(o)
            Return o
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetByGroupAndMember(GroupId As Long, ByVal UserId As Long) As TSEC_GROUP_MEMBERS
        Try
            ' Only active rows match, and Nothing comes back when none do. With no ordering, which
            ' of several active duplicates comes back is not fixed.
            Return (From o As TSEC_GROUP_MEMBERS In Context.TSEC_GROUP_MEMBERS
                                Where o.GRM_GROUP_ID = GroupId AndAlso
                                      o.GRM_MEMBER_ID = UserId AndAlso
                                      o.GRM_DELETED = "N"
                                Select o).FirstOrDefault
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Delete(ByRef o As TSEC_GROUP_MEMBERS, ByVal UName As String)
        Try
            ' Only GRM_ID is read from o, and the flags are set on the looked-up row. An id with
            ' no row leaves Current as Nothing, so the next line throws.
            Dim Current As TSEC_GROUP_MEMBERS = Context.TSEC_GROUP_MEMBERS.Find(o.GRM_ID)
            Current.GRM_DELETED = "Y"
            Current.GRM_MODIFIED_BY = UName
            Current.GRM_MODIFIED_ON = DateTime.Now
            ' Nothing stops an already deleted row from being deleted again, which just raises the
            ' version once more.
            Current.GRM_VERSION = Current.GRM_VERSION + 1
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetListByGroup(GroupId As Long) As List(Of VSEC_GROUP_MEMBERS_V01)
        Try
            Return (From grm As VSEC_GROUP_MEMBERS_V01 In Context.VSEC_GROUP_MEMBERS_V01
                             Where grm.GRM_GROUP_ID = GroupId AndAlso
                                   grm.GRM_DELETED = "N"
                             Select grm
                             Order By grm.USR_NAME).ToList
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetListByUser(UserId As Long) As List(Of VSEC_GROUP_MEMBERS_V01)
        Try
            Return (From grm As VSEC_GROUP_MEMBERS_V01 In Context.VSEC_GROUP_MEMBERS_V01
                             Where grm.GRM_MEMBER_ID = UserId AndAlso
                                   grm.GRM_DELETED = "N"
                             Select grm
                             Order By grm.GRP_NAME).ToList
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Does the same soft delete as Delete, but takes the row id directly instead of an entity.
    ''' </summary>
    Public Sub Unlink(GroupMemeberId As Long, UName As String)
        Try
            Dim mge As TSEC_GROUP_MEMBERS = Context.TSEC_GROUP_MEMBERS.Find(GroupMemeberId)
            mge.GRM_DELETED = "Y"
            mge.GRM_MODIFIED_BY = UName
            mge.GRM_MODIFIED_ON = DateTime.Now
            mge.GRM_VERSION = mge.GRM_VERSION + 1
        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
