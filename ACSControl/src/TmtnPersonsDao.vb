''' <summary>
''' Reads person records from the shared AcsContext and adds new ones to it. Every lookup except
''' GetPhoto skips rows whose PER_DELETED is not "N". The _Mod variants run the same queries against
''' TMTN_PERSONS_MOD. Create fills the audit, status and key fields, then registers the entity with
''' the context without saving it, so the caller must save the same context.
''' </summary>
Public Class TmtnPersonsDao
    Dim Context As AcsContext


    Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Public Function GetList() As List(Of TMTN_PERSONS)
        Try
            ' Newest first: rows are sorted by PER_ID descending.
            GetList = (From o In Context.TMTN_PERSONS
                       Where o.PER_DELETED = "N"
                       Select o
                         Order By o.PER_ID Descending).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetList_Mod() As List(Of TMTN_PERSONS_MOD)
        Try
            GetList_Mod = (From o In Context.TMTN_PERSONS_MOD
                           Where o.PER_DELETED = "N"
                           Select o
                         Order By o.PER_ID Descending).ToList
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function GetByUid(Optional Uid As String = Nothing, Optional Name As String = Nothing) As TMTN_PERSONS
        Try
            ' A Nothing argument drops that filter, so GetByUid(Name:="Ann Lee") matches on name
            ' alone. With both Nothing, the first undeleted row is returned in no set order.
            ' Nothing comes back when no row matches.
            Dim ObjectList = (From o In Context.TMTN_PERSONS
                              Where (o.PER_DELETED = "N") AndAlso (o.PER_UID = Uid Or Uid Is Nothing) AndAlso (o.PER_NAME = Name Or Name Is Nothing)
                              Select o)
            Return ObjectList.FirstOrDefault
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function GetByUid_Mod(Optional Uid As String = Nothing, Optional Name As String = Nothing) As TMTN_PERSONS_MOD
        Try
            Dim ObjectList = (From o In Context.TMTN_PERSONS_MOD
                              Where (o.PER_DELETED = "N") AndAlso (o.PER_UID = Uid Or Uid Is Nothing) AndAlso (o.PER_NAME = Name Or Name Is Nothing)
                              Select o)
            Return ObjectList.FirstOrDefault
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    Public Function GetByUid_2(Optional Uid As String = Nothing, Optional Name As String = Nothing) As List(Of TMTN_PERSONS)
        Try
            ' Same filter as GetByUid, but returns every match, and an empty list instead of
            ' Nothing when none match.
            Dim ObjectList = (From o In Context.TMTN_PERSONS
                              Where (o.PER_DELETED = "N") AndAlso (o.PER_UID = Uid Or Uid Is Nothing) AndAlso (o.PER_NAME = Name Or Name Is Nothing)
                              Select o)
            Return ObjectList.ToList()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function GetPhoto(ByVal Key As Long) As Byte()
        Try
            ' There is no PER_DELETED check, so a deleted person's photo is still returned; an
            ' unknown id yields Nothing.
            Return (From o In Context.TMTN_PERSONS
                         Where o.PER_ID = Key
                         Select o.PER_PHOTO).FirstOrDefault

        Catch ex As Exception

            Throw ex
        End Try
    End Function


    Public Function Create(ByRef o As TMTN_PERSONS, ByVal UName As String) As TMTN_PERSONS
        Try
            o.PER_ENABLED = "Y"
            ' Any PER_NAME the caller set is overwritten, so "Ann" and "Lee" give "Ann Lee".
            o.PER_NAME = o.PER_FIRST_NAME & " " & o.PER_LAST_NAME
            o.PER_CREATED_BY = UName
            ' DateTime.Now is read separately for the created and modified times, so the two can
            ' differ slightly.
            o.PER_CREATED_ON = DateTime.Now
            o.PER_MODIFIED_BY = UName
            o.PER_MODIFIED_ON = DateTime.Now
            o.PER_VERSION = 1
            o.PER_DELETED = "N"
            o.PER_VERSION = 1
            ' The key comes from Util.GetSequence for TMTN_PERSONS_SEQ and is assigned before Add.
            o.PER_ID = Util.GetSequence("TMTN_PERSONS_SEQ", Me.Context)
            ' Add only tracks the entity; nothing is written until the context is saved.
            Context.TMTN_PERSONS.Add(o)
            Return o
        Catch ex As Exception
            Throw
        End Try
    End Function


End Class
