''' <summary>
''' Reads and writes TSEC_RESOURCES rows through the shared AcsContext, treating RSC_DELETED "N" as
''' live and "Y" as deleted. Create, Update and Delete only change entities tracked by the context
''' and never call SaveChanges, so the caller must commit the context afterwards.
''' </summary>
Public Class TsecResourcesDao
    Private Context As AcsContext

    Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetUID() As Int64
        Try
            Return GetSequence("TSEC_RESOURCES_SEQ", Context)
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetListByName(ByVal Name As String) As List(Of TSEC_RESOURCES)
        Try
            ' Matching ignores case and finds the text anywhere in the name, so "rep" matches both
            ' "Reports" and "PREP"; results are sorted by the lowercased name.
            Dim i = From o In Context.TSEC_RESOURCES Where o.RSC_DELETED = "N" AndAlso (o.RSC_NAME.ToLower.Contains(Name.ToLower) Or Name Is Nothing) Select o Order By o.RSC_NAME.ToLower
            Return i.ToList
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function GetList() As List(Of TSEC_RESOURCES)
        Try
            ' Rows that Delete marked "Y" stay in the table but are left out here.
            Dim i = From o In Context.TSEC_RESOURCES Where o.RSC_DELETED = "N" Select o Order By o.RSC_NAME.ToLower

            Return i.ToList
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Create(ByRef o As TSEC_RESOURCES, ByVal UName As String) As TSEC_RESOURCES
        Try
            ' An RSC_ID of 0 means no id yet, so one is taken from the sequence; a nonzero id from
            ' the caller is kept.
            If o.RSC_ID = 0 Then o.RSC_ID = GetUID()
            o.RSC_CREATED_BY = UName
            o.RSC_CREATED_ON = Date.Now
            o.RSC_MODIFIED_BY = UName
            o.RSC_MODIFIED_ON = Date.Now
            ' Versions start at 1, and Update and Delete each add one, so a single update leaves
            ' version 2.
            o.RSC_VERSION = 1
            o.RSC_DELETED = "N"
            Context.TSEC_RESOURCES.Add(o) 'Adding object in Dbset
            Return o
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Update(ByRef o As TSEC_RESOURCES, ByVal UName As String) As TSEC_RESOURCES
        Try
            ' Only the name and description are copied from o. If no row has this id, Find returns
            ' Nothing and the next line throws NullReferenceException.
            Dim ref = Context.TSEC_RESOURCES.Find(o.RSC_ID)
            ref.RSC_NAME = o.RSC_NAME
            ref.RSC_DESCRIPTION = o.RSC_DESCRIPTION
            ref.RSC_MODIFIED_BY = UName
            ref.RSC_MODIFIED_ON = Date.Now
            ref.RSC_VERSION += 1

            Return ref
        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Delete(ByRef o As TSEC_RESOURCES, ByVal UName As String)
        Try
            Dim ref = Context.TSEC_RESOURCES.Find(o.RSC_ID)
            ' The row is kept and only flagged, so the list queries stop returning it.
            ref.RSC_DELETED = "Y"
            ref.RSC_MODIFIED_BY = UName
            ref.RSC_MODIFIED_ON = Date.Now
            ref.RSC_VERSION += 1
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Names of the resources granted to the user through its groups (user, membership, group, grant
    ''' and resource all not deleted).
    ''' </summary>
    Public Function GetListByUser(ByVal UName As String) As List(Of String)
        ' Inner joins drop users with no live membership or grant, which gives an empty list.
        ' Distinct collapses a resource granted by several groups to one name.
        Dim i = From u In Context.TSEC_USERS
                Join m In Context.TSEC_GROUP_MEMBERS On u.USR_ID Equals m.GRM_MEMBER_ID
                Join g In Context.TSEC_GROUPS On m.GRM_GROUP_ID Equals g.GRP_ID
                Join gr In Context.TSEC_GROUP_RESOURCES On g.GRP_ID Equals gr.GRR_GROUP_ID
                Join r In Context.TSEC_RESOURCES On gr.GRR_RESOURCE_ID Equals r.RSC_ID
                Where u.USR_NAME = UName AndAlso u.USR_DELETED = "N" AndAlso m.GRM_DELETED = "N" AndAlso g.GRP_DELETED = "N" _
                    AndAlso gr.GRR_DELETED = "N" AndAlso r.RSC_DELETED = "N"
                Select r.RSC_NAME Distinct
        Return i.ToList
    End Function
End Class
