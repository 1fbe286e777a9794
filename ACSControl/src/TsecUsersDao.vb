Imports System.Data.Entity
Imports System.Data.SqlClient
Imports Oracle.ManagedDataAccess.Client
Imports ACSControl.SecurityContext
Imports ACSControl.Util


''' <summary>
''' Reads and stages changes to TSEC_USERS rows through one AcsContext, mixing LINQ-to-Entities
''' queries with raw Oracle SQL run through Database.SqlQuery. Writes only change tracked entities.
''' Nothing here calls SaveChanges, so the caller must save the context to persist Create, Update
''' and Delete.
''' </summary>
Public Class TsecUsersDao

    ''' <summary>
    ''' Shared by every method: queries run against it, and the entities that Create, Update and
    ''' Delete add or modify stay tracked here until the owner saves.
    ''' </summary>
    Dim Context As AcsContext

    Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    Function GetUID() As Long
        Try
            ' Takes the user ID from the database sequence TSEC_USERS_SEQ through GetSequence, so
            ' IDs come from the database rather than from the entity set.
            Return GetSequence("TSEC_USERS_SEQ", Context)
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Returns the first user matching name, password and branch, or Nothing when none does.
    ''' </summary>
    Function Authenticate(UName As String, UPassword As String, BranchId As Long) As TSEC_USERS

        Try
            ' The join requires an active TMTN_BRANCH_MEMBERS row linking the user to BranchId,
            ' and both rows must have DELETED = "N". The password is compared as given against the
            ' stored column. Create stores the SHA1Encode result, so callers must pass the
            ' password in that stored form.
            Return (From o In Context.TSEC_USERS
                Join m In Context.TMTN_BRANCH_MEMBERS On o.USR_ID Equals m.BRM_MEMBER_ID
                Where o.USR_DELETED = "N" And m.BRM_DELETED = "N" And
                      o.USR_NAME = UName And o.USR_PASSWORD = UPassword And
                      m.BRM_BRANCH_ID = BranchId
                Select o).FirstOrDefault()
        Catch ex As Exception
            Throw ex

        End Try
    End Function
    ''' <summary>
    ''' Lists active users whose name contains Name, ignoring case, filtered by group visibility,
    ''' ordered by lowercase name.
    ''' </summary>
    Function GetListByName(GrpAdmin As String, Name As String) As List(Of TSEC_USERS)
        Try
            If Name IsNot Nothing Then
                ' Lowercasing here matches LOWER(USR_NAME) in the SQL, making the substring test
                ' case-insensitive.
                Name = Name.ToLower
            End If

            Dim sql As String = " SELECT DISTINCT TSEC_USERS.* FROM TSEC_USERS " &
                                " LEFT JOIN TSEC_GROUP_MEMBERS ON (GRM_DELETED = 'N' AND TSEC_USERS.USR_ID = TSEC_GROUP_MEMBERS.GRM_MEMBER_ID) " &
                                " LEFT JOIN TSEC_GROUPS ON (GRP_DELETED = 'N' AND TSEC_GROUP_MEMBERS.GRM_GROUP_ID = TSEC_GROUPS.GRP_ID) " &
                                " WHERE USR_DELETED = 'N' " &
                                " AND (:GRP_ADMIN = 'Y' Or (TSEC_GROUPS.GRP_ADMIN = 'N') ) " &
                                " AND LOWER(USR_NAME) LIKE '%' || :NAME || '%' " &
                                " ORDER BY LOWER(TSEC_USERS.USR_NAME) ASC " & " "

            ' The parameters are supplied in the same order as their placeholders appear in the
            ' SQL. A null GrpAdmin becomes an empty string, so no user gets in through the 'Y'
            ' branch.
            Dim ie As IEnumerator(Of TSEC_USERS) = Context.Database.SqlQuery(Of TSEC_USERS)(sql,
                New OracleParameter("GRP_ADMIN", If(GrpAdmin, String.Empty)),
                New OracleParameter("NAME", If(Name, String.Empty))).GetEnumerator()
            Dim lst As New List(Of TSEC_USERS)

            ' SqlQuery runs when enumerated, and this loop copies every row into a list before
            ' returning.
            While ie.MoveNext()
                lst.Add(ie.Current)
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Same visibility rule and ordering as GetListByName, without the name filter.
    ''' </summary>
    Function GetList(GrpAdmin As String) As List(Of TSEC_USERS)
        Try

            Dim sql As String = " SELECT DISTINCT TSEC_USERS.* FROM TSEC_USERS " &
                                " LEFT JOIN TSEC_GROUP_MEMBERS ON (GRM_DELETED = 'N' AND TSEC_USERS.USR_ID = TSEC_GROUP_MEMBERS.GRM_MEMBER_ID) " &
                                " LEFT JOIN TSEC_GROUPS ON (GRP_DELETED = 'N' AND TSEC_GROUP_MEMBERS.GRM_GROUP_ID = TSEC_GROUPS.GRP_ID) " &
                                " WHERE USR_DELETED = 'N' " &
                                " AND (:GRP_ADMIN = 'Y' Or (TSEC_GROUPS.GRP_ADMIN = 'N') ) " &
                                " ORDER BY LOWER(TSEC_USERS.USR_NAME) ASC " & " "

            Dim ie As IEnumerator(Of TSEC_USERS) = Context.Database.SqlQuery(Of TSEC_USERS)(sql,
                New OracleParameter("GRP_ADMIN", If(GrpAdmin, String.Empty))).GetEnumerator()
            Dim lst As New List(Of TSEC_USERS)

            While ie.MoveNext()
                lst.Add(ie.Current)
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try

    End Function
    Function GetById(Id As Long) As TSEC_USERS
        Try
            ' No USR_DELETED filter here, so soft-deleted users are still returned. An unknown Id
            ' yields Nothing.
            Dim query = From o In Context.TSEC_USERS
                        Where o.USR_ID = Id
                        Select o
            Return query.FirstOrDefault

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Runs the same query, with the same parameters and rules, as GetListByName.
    ''' </summary>
    Function FindUser(GrpAdmin As String, Name As String) As List(Of TSEC_USERS)
        Try
            If Name IsNot Nothing Then
                Name = Name.ToLower
            End If

            Dim sql As String = " SELECT DISTINCT TSEC_USERS.* FROM TSEC_USERS " &
                                " LEFT JOIN TSEC_GROUP_MEMBERS ON (GRM_DELETED = 'N' AND TSEC_USERS.USR_ID = TSEC_GROUP_MEMBERS.GRM_MEMBER_ID) " &
                                " LEFT JOIN TSEC_GROUPS ON (GRP_DELETED = 'N' AND TSEC_GROUP_MEMBERS.GRM_GROUP_ID = TSEC_GROUPS.GRP_ID) " &
                                " WHERE USR_DELETED = 'N' " &
                                " AND (:GRP_ADMIN = 'Y' Or (TSEC_GROUPS.GRP_ADMIN = 'N') ) " &
                                " AND LOWER(USR_NAME) LIKE '%' || :NAME || '%' " &
                                " ORDER BY LOWER(TSEC_USERS.USR_NAME) ASC " & " "

            Dim ie As IEnumerator(Of TSEC_USERS) = Context.Database.SqlQuery(Of TSEC_USERS)(sql,
                New OracleParameter("GRP_ADMIN", If(GrpAdmin, String.Empty)),
                New OracleParameter("NAME", If(Name, String.Empty))).GetEnumerator()
            Dim lst As New List(Of TSEC_USERS)

            While ie.MoveNext()
                lst.Add(ie.Current)
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Lists active users who have no active TMT_TASKTYPES_USERS row for the given owner and depot
    ''' pair, optionally filtered by a name substring, ordered by lowercase name.
    ''' </summary>
    Function FindUserExcept(OwnerId As Long, DepotId As Long, Optional Name As String = Nothing) As List(Of TSEC_USERS)
        Try


            If Name IsNot Nothing Then
                Name = Name.ToLower
            End If
            Dim sql As String = " SELECT DISTINCT TSEC_USERS.* FROM TSEC_USERS " &
                                " WHERE USR_ID NOT IN (SELECT TTU_USER_ID FROM TMT_TASKTYPES_USERS WHERE TTU_OWNER_ID = :OWNER_ID AND TTU_DEPOT_ID = :DEPOT_ID " &
                                " AND TTU_DELETED = 'N' " &
                                " GROUP BY TTU_USER_ID) " &
                                " AND LOWER(USR_NAME) LIKE '%' || :NAME || '%' " &
                                " AND USR_DELETED = 'N' " &
                                " " &
                                " ORDER BY LOWER(TSEC_USERS.USR_NAME) ASC " & " "
            ' The owner and depot IDs are written into the SQL text as numbers rather than bound.
            ' Example: OwnerId 5 and DepotId 7 give "TTU_OWNER_ID = 5 AND TTU_DEPOT_ID = 7". Only
            ' :NAME remains a bound parameter.
            sql = sql.Replace(":OWNER_ID", OwnerId)
            sql = sql.Replace(":DEPOT_ID", DepotId)
            Dim ie As IEnumerator(Of TSEC_USERS) = Context.Database.SqlQuery(Of TSEC_USERS)(sql,
                New OracleParameter("NAME", If(Name, String.Empty))).GetEnumerator()
            Dim lst As New List(Of TSEC_USERS)

            While ie.MoveNext()
                lst.Add(ie.Current)
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Lists active users not assigned, through an active TMT_PRINTER_USERS row, to PrinterId. The
    ''' name filter is the same as above, and no DISTINCT is needed because each user row appears
    ''' once.
    ''' </summary>
    Function FindUserExceptPrinters(PrinterId As Long, Optional Name As String = Nothing) As List(Of TSEC_USERS)
        Try


            If Name IsNot Nothing Then
                Name = Name.ToLower
            End If
            Dim sql As String = " SELECT TSEC_USERS.* FROM TSEC_USERS " &
                                " WHERE USR_ID NOT IN (SELECT PRM_USER_ID FROM TMT_PRINTER_USERS WHERE PRM_PRINTER_ID = :PRINTER_ID " &
                                " AND PRM_DELETED = 'N' " &
                                " GROUP BY PRM_USER_ID) " &
                                " AND LOWER(USR_NAME) LIKE '%' || :NAME || '%' " &
                                " AND USR_DELETED = 'N' " &
                                " " &
                                " ORDER BY LOWER(TSEC_USERS.USR_NAME) ASC " & " "
            ' PrinterId is spliced into the text the same way, leaving NAME as the only parameter.
            sql = sql.Replace(":PRINTER_ID", PrinterId)
            Dim ie As IEnumerator(Of TSEC_USERS) = Context.Database.SqlQuery(Of TSEC_USERS)(sql,
                New OracleParameter("NAME", If(Name, String.Empty))).GetEnumerator()
            Dim lst As New List(Of TSEC_USERS)

            While ie.MoveNext()
                lst.Add(ie.Current)
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try

    End Function
    ''' <summary>
    ''' Fills in the key, the audit fields, version 1 and the active flag, then adds the entity to
    ''' the context and returns the same object.
    ''' </summary>
    Function Create(ByRef o As TSEC_USERS, UName As String) As TSEC_USERS
        Try
            ' An ID of 0 is read as unassigned and replaced by the next sequence value. Any other
            ' ID is kept as supplied.
            If o.USR_ID = 0 Then o.USR_ID = GetUID()
            ' Unless the password is String.Empty, it is stored as the SHA1Encode result. This is
            ' the form that Authenticate compares against.
            If o.USR_PASSWORD IsNot String.Empty Then o.USR_PASSWORD = SHA1Encode(o.USR_PASSWORD)
            o.USR_CREATED_BY = UName
            o.USR_CREATED_ON = DateTime.Now
            o.USR_MODIFIED_BY = UName
            o.USR_MODIFIED_ON = DateTime.Now
            o.USR_VERSION = 1
            o.USR_DELETED = "N"
            Context.TSEC_USERS.Add(o)
            Return o
        Catch ex As Exception
            Throw
        End Try

    End Function

    ''' <summary>
    ''' Checks for an exact, case-sensitive-as-stored name match among active users only, so a
    ''' soft-deleted user's name counts as free.
    ''' </summary>
    Function ExistsUser(UserName As String) As Boolean
        Try
           Dim query = From usr in Context.TSEC_USERS 
                   where  usr.USR_DELETED = "N" and usr.USR_NAME = UserName
                   select usr

            ' Count translates to a COUNT query, so no user rows are loaded.
            If query.Count > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Loads the tracked row by key and copies only name, description and possibly password onto
    ''' it. All other columns keep their stored values. If no row has that ID, Find returns Nothing
    ''' and the next line throws.
    ''' </summary>
    Function Update(ByRef o As TSEC_USERS, UName As String) As TSEC_USERS

        Try
            Dim oOld As TSEC_USERS = Context.TSEC_USERS.Find(o.USR_ID)
            oOld.USR_NAME = o.USR_NAME
            If o.USR_PASSWORD IsNot String.Empty Then
                ' A value already starting with "sha1:" is treated as encoded and is not copied,
                ' so the stored password stays as it was. Example: "secret" is stored as
                ' SHA1Encode("secret"), while "sha1:abc" changes nothing.
                If Not o.USR_PASSWORD.StartsWith("sha1:") Then
                    oOld.USR_PASSWORD = SHA1Encode(o.USR_PASSWORD)
                End If
            End If
            oOld.USR_DESCRIPTION = o.USR_DESCRIPTION
        
            oOld.USR_MODIFIED_BY = UName
            oOld.USR_MODIFIED_ON = DateTime.Now
            ' The version is incremented on each update. Create starts it at 1, so after two
            ' updates it is 3.
            oOld.USR_VERSION += 1

            Return oOld

        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Soft delete: the row stays in the table with USR_DELETED = "Y", which hides it from every
    ''' query here that filters on 'N', but GetById still finds it.
    ''' </summary>
    Function Delete(ByRef o As TSEC_USERS, UName As String)
        Try
            Dim oOld As TSEC_USERS = Context.TSEC_USERS.Find(o.USR_ID)
            oOld.USR_DELETED = "Y"
            oOld.USR_MODIFIED_BY = UName
            oOld.USR_MODIFIED_ON = DateTime.Now
            oOld.USR_VERSION += 1


        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Lists active users who are not active members of GroupId, optionally filtered by a name
    ''' substring. There is no ORDER BY, so row order is whatever the database returns.
    ''' </summary>
    Function GetListWo(GroupId As Long, Optional UserName As String = Nothing) As List(Of TSEC_USERS)
        Try
            If UserName IsNot Nothing Then
                UserName = UserName.ToLower
            End If
            Dim sql As String = " SELECT TSEC_USERS.* FROM TSEC_USERS " &
                                " WHERE USR_ID NOT IN (SELECT GRM_MEMBER_ID FROM TSEC_GROUP_MEMBERS WHERE GRM_DELETED='N' AND GRM_GROUP_ID = :GRM_GROUP_ID ) " &
                                " AND LOWER(USR_NAME) LIKE '%' || :NAME || '%' " &
                                " AND USR_DELETED = 'N' "
            ' GroupId is written into the SQL text; only NAME is bound.
            sql = sql.Replace(":GRM_GROUP_ID", GroupId)
            Dim ie As IEnumerator(Of TSEC_USERS) = Context.Database.SqlQuery(Of TSEC_USERS)(sql,
                New OracleParameter("NAME", If(UserName, String.Empty))).GetEnumerator()
            Dim lst As New List(Of TSEC_USERS)

            While ie.MoveNext()
                lst.Add(ie.Current)
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try


    End Function

    ''' <summary>
    ''' Same pattern for branches: active users without an active TMTN_BRANCH_MEMBERS row for
    ''' BranchId, unordered.
    ''' </summary>
    Function GetListBrc(BranchId As Long, Optional UserName As String = Nothing) As List(Of TSEC_USERS)
        Try
            If UserName IsNot Nothing Then
                UserName = UserName.ToLower
            End If
            Dim sql As String = " SELECT TSEC_USERS.* FROM TSEC_USERS " &
                                " WHERE USR_ID NOT IN (SELECT BRM_MEMBER_ID FROM TMTN_BRANCH_MEMBERS WHERE BRM_DELETED='N' AND BRM_BRANCH_ID = :BRM_BRANCH_ID ) " &
                                " AND LOWER(USR_NAME) LIKE '%' || :NAME || '%' " &
                                " AND USR_DELETED = 'N' "
            ' BranchId is written into the SQL text; only NAME is bound.
            sql = sql.Replace(":BRM_BRANCH_ID", BranchId)
            Dim ie As IEnumerator(Of TSEC_USERS) = Context.Database.SqlQuery(Of TSEC_USERS)(sql,
                New OracleParameter("NAME", If(UserName, String.Empty))).GetEnumerator()
            Dim lst As New List(Of TSEC_USERS)

            While ie.MoveNext()
                lst.Add(ie.Current)
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try


    End Function
    ''' <summary>
    ''' Same pattern for owners: active users without an active TSC_OWNER_MEMBERS row for OwnerId,
    ''' unordered.
    ''' </summary>
    Function GetListWoOwner(OwnerId As Long, Optional UserName As String = Nothing) As List(Of TSEC_USERS)
        Try
            If UserName IsNot Nothing Then
                UserName = UserName.ToLower
            End If
            Dim sql As String = " SELECT TSEC_USERS.* FROM TSEC_USERS " &
                                " WHERE USR_ID NOT IN (SELECT OWM_MEMBER_ID FROM TSC_OWNER_MEMBERS WHERE OWM_DELETED='N' AND OWM_OWNER_ID = :OWM_OWNER_ID ) " &
                                " AND LOWER(USR_NAME) LIKE '%' || :NAME || '%' " &
                                " AND USR_DELETED = 'N' " &
                                " "
            ' OwnerId is written into the SQL text; only NAME is bound.
            sql = sql.Replace(":OWM_OWNER_ID", OwnerId)
            Dim ie As IEnumerator(Of TSEC_USERS) = Context.Database.SqlQuery(Of TSEC_USERS)(sql,
                New OracleParameter("NAME", If(UserName, String.Empty))).GetEnumerator()
            Dim lst As New List(Of TSEC_USERS)

            While ie.MoveNext()
                lst.Add(ie.Current)
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try
    End Function
    ''' <summary>
    ''' Same pattern for depots: active users without an active TSC_DEPOT_MEMBERS row for DepotId,
    ''' unordered.
    ''' </summary>
    Function GetListWoDepot(DepotId As Long, Optional UserName As String = Nothing) As List(Of TSEC_USERS)
        Try
            If UserName IsNot Nothing Then
                UserName = UserName.ToLower
            End If
            Dim sql As String = " SELECT TSEC_USERS.* FROM TSEC_USERS " &
                                " WHERE USR_ID NOT IN (SELECT DPM_MEMBER_ID FROM TSC_DEPOT_MEMBERS WHERE DPM_DELETED='N' AND DPM_DEPOT_ID = :DPM_DEPOT_ID ) " &
                                " AND LOWER(USR_NAME) LIKE '%' || :NAME || '%' " &
                                " AND USR_DELETED = 'N' " &
                                " "
            ' DepotId is written into the SQL text; only NAME is bound.
            sql = sql.Replace(":DPM_DEPOT_ID", DepotId)
            Dim ie As IEnumerator(Of TSEC_USERS) = Context.Database.SqlQuery(Of TSEC_USERS)(sql,
                New OracleParameter("NAME", If(UserName, String.Empty))).GetEnumerator()
            Dim lst As New List(Of TSEC_USERS)

            While ie.MoveNext()
                lst.Add(ie.Current)
            End While
            Return lst
        Catch ex As Exception
            Throw
        End Try
    End Function
End Class
