''' <summary>
''' Creates, lists and soft-deletes rows that link groups to resources through the AcsContext given
''' to the constructor. Create stamps audit fields, version 1 and a sequence id before staging the
''' row. Delete and Unlink set GRR_DELETED to "Y" and raise the version instead of removing the row.
''' Nothing here saves the context, so callers must persist the changes.
''' </summary>
Public Class TsecGroupResourcesDao

    Private Context As AcsContext

    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetUID() As Long
        Try
            ' Create also draws from this sequence and overwrites GRR_ID, so an id taken here is
            ' not the one Create assigns.
            Return Util.GetSequence("TSEC_GROUP_RESOURCES_SEQ", Context)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Create(ByRef o As TSEC_GROUP_RESOURCES, ByVal UName As String) As TSEC_GROUP_RESOURCES
        Try
            o.GRR_CREATED_BY = UName
            o.GRR_CREATED_ON = DateTime.Now
            o.GRR_MODIFIED_BY = UName
            o.GRR_MODIFIED_ON = DateTime.Now
            o.GRR_VERSION = 1
            o.GRR_DELETED = "N"
            o.GRR_ID = Util.GetSequence("TSEC_GROUP_RESOURCES_SEQ", Context)
            Context.TSEC_GROUP_RESOURCES.Add(o)
            Return o
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Delete(ByRef o As TSEC_GROUP_RESOURCES, ByVal UName As String)
        Try
            ' Only GRR_ID is read from o. An id with no row leaves Current as Nothing, so the next
            ' line throws.
            Dim Current As TSEC_GROUP_RESOURCES = Context.TSEC_GROUP_RESOURCES.Find(o.GRR_ID)
            Current.GRR_DELETED = "Y"
            Current.GRR_MODIFIED_BY = UName
            Current.GRR_MODIFIED_ON = DateTime.Now
            Current.GRR_VERSION = Current.GRR_VERSION + 1
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetListByResource(ResourceId As Long) As List(Of VSEC_GROUP_RESOURCES_V01)
        Try
            ' Reads active links for one resource from the view, sorted by group name. An id with
            ' no active links gives an empty list.
            Return (From grr As VSEC_GROUP_RESOURCES_V01 In Context.VSEC_GROUP_RESOURCES_V01
                             Where grr.GRR_RESOURCE_ID = ResourceId AndAlso
                                   grr.GRR_DELETED = "N"
                             Select grr
                             Order By grr.GRP_NAME).ToList
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Sub Unlink(GroupResourceId As Long, UName As String)
        Try
            Dim mge As TSEC_GROUP_RESOURCES = Context.TSEC_GROUP_RESOURCES.Find(GroupResourceId)
            mge.GRR_DELETED = "Y"
            mge.GRR_MODIFIED_BY = UName
            mge.GRR_MODIFIED_ON = Now
            mge.GRR_VERSION = mge.GRR_VERSION + 1
        Catch ex As Exception
            Throw
        End Try
    End Sub



End Class
