''' <summary>
''' Data Access Object for table TMTN_SYNC_FLOW.
''' </summary>
Public Class TmtnSyncFlowDao

    ''' <summary>
    ''' Context from the constructor; Create and Delete only change entities tracked by it, while
    ''' Update also saves.
    ''' </summary>
    Dim Context As AcsContext

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub
    ''' <summary>
    ''' The name filter matches case-insensitively by upper-casing both sides, and rows flagged
    ''' deleted are excluded. Skip and Take both zero return every match; otherwise Skip 20 and Take
    ''' 10 return the 21st through 30th rows.
    ''' </summary>
    Public Function GetList(Name As String, Skip As Long, Take As Long, SortExpression As String) As List(Of TMTN_SYNC_FLOW)
        Try
            Dim query = From o As TMTN_SYNC_FLOW In Context.TMTN_SYNC_FLOW
                        Where (o.SFW_NAME.ToUpper().Contains(Name.ToUpper) Or Name = Nothing) _
                            AndAlso o.SFW_DELETED = "N"
                        Select o

            ' Sorting is applied only when a sort expression is given, and before paging, so pages
            ' follow that order.
            If SortExpression IsNot Nothing Then query = Util.OrderBy(query, SortExpression)

            If Take = 0 AndAlso Skip = 0 Then
                Return query.ToList()
            Else
                Return query.Skip(Skip).Take(Take).ToList()
            End If
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Uses the same filter as GetList, so the count fits the pages GetList returns.
    ''' </summary>
    Public Function GetListCount(Name As String) As Integer
        Try
            Dim query = From o As TMTN_SYNC_FLOW In Context.TMTN_SYNC_FLOW
                        Where (o.SFW_NAME.ToUpper().Contains(Name.ToUpper) Or Name = Nothing) _
                            AndAlso o.SFW_DELETED = "N"
                        Select o

            Return query.Count()
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function Create(ByRef o As TMTN_SYNC_FLOW, UName As String) As TMTN_SYNC_FLOW
        Try

            ' The connection credentials are set here rather than taken from the caller.
            o.SFW_USERNAME = "ACSREADER"
            o.SFW_PASSWORD = "<SYNC_FLOW_PASSWORD>"
            o.SFW_MODIFIED_BY = UName
            o.SFW_MODIFIED_ON = DateTime.Now()
            o.SFW_CREATED_BY = UName
            o.SFW_CREATED_ON = DateTime.Now()
            o.SFW_DELETED = "N"
            ' The key comes from the TMTN_SYNC_FLOW_SEQ sequence through Util.GetSequence before
            ' the entity is added.
            o.SFW_ID = Util.GetSequence("TMTN_SYNC_FLOW_SEQ", Context)
            ' Nothing is saved here; the insert reaches the table when SaveChanges is later called
            ' on this context.
            Context.TMTN_SYNC_FLOW.Add(o)
            Return o
        Catch ex As Exception
            Throw
        End Try
    End Function
    Public Function Update(ByRef o As TMTN_SYNC_FLOW, UName As String) As TMTN_SYNC_FLOW
        Try
            ' The six fields the form edits are copied. All other stored fields keep their values.
            Dim Stored = Context.TMTN_SYNC_FLOW.Find(o.SFW_ID)
            ' If no row has this id, Find returns Nothing and this assignment throws a
            ' NullReferenceException.
            Stored.SFW_NAME = o.SFW_NAME
            Stored.SFW_LOCALHOST_UID = o.SFW_LOCALHOST_UID
            Stored.SFW_HOSTNAME = o.SFW_HOSTNAME
            Stored.SFW_PORT = o.SFW_PORT
            Stored.SFW_SERVICE_NAME = o.SFW_SERVICE_NAME
            Stored.SFW_ENABLED = o.SFW_ENABLED
            Stored.SFW_MODIFIED_BY = UName
            Stored.SFW_MODIFIED_ON = DateTime.Now()
            Context.SaveChanges()
            Return Stored
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Soft delete: the row is kept but flagged "Y", so GetList and GetListCount stop returning it
    ''' once SaveChanges runs on this context.
    ''' </summary>
    Public Function Delete(ByRef Id As Long, UName As String)
        Try
            Dim o = Context.TMTN_SYNC_FLOW.Find(Id)
            o.SFW_MODIFIED_BY = UName
            o.SFW_MODIFIED_ON = DateTime.Now()
            o.SFW_DELETED = "Y"
            Return o
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
