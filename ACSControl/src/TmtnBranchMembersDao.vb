' Reads and writes branch membership rows through an AcsContext supplied by the caller.
' GetListByBranches returns one branch's members that are not flagged deleted, sorted by user
' name. Create fills the audit fields and a sequence id before adding the row, and Delete only
' flags an existing row as deleted. Neither write calls SaveChanges, so the caller must save the
' context for changes to be stored.
Imports System.Data.Entity

Public Class TmtnBranchMembersDao

    Dim Context As AcsContext

    Public Sub New(Context As AcsContext)
        Me.Context = Context

    End Sub

    Public Function GetListByBranches(BranchId As Long) As List(Of VMTN_BRANCH_MEMBERS_VO1)

        Try

            Return (From o In Context.VMTN_BRANCH_MEMBERS_VO1
                    Where o.BRM_BRANCH_ID = BranchId And o.BRM_DELETED = "N"
                    Select o
                    Order By o.USR_NAME
                ).ToList

        Catch ex As Exception
            Throw
        End Try
    End Function

    Public Function Create(ByRef o As TMTN_BRANCH_MEMBERS, ByVal UName As String) As TMTN_BRANCH_MEMBERS

        Try
            o.BRM_CREATED_BY = UName
            o.BRM_CREATED_ON = DateTime.Now()
            o.BRM_MODIFIED_BY = UName
            o.BRM_MODIFIED_ON = DateTime.Now()
            o.BRM_VERSION = 1
            o.BRM_DELETED = "N"
            ' The id is taken from the TMTN_BRANCH_MEMBERS_SEQ sequence through Util.GetSequence,
            ' so it is set before the row is added.
            o.BRM_ID = Util.GetSequence("TMTN_BRANCH_MEMBERS_SEQ", Context)


            Context.TMTN_BRANCH_MEMBERS.Add(o)
            Return o

        Catch ex As Exception
            Throw
        End Try

    End Function

    Public Sub Delete(ByVal BranchMemeberId As Long, ByVal UName As String)
        Try

            Dim o As TMTN_BRANCH_MEMBERS
            ' If no row has this id, o is Nothing and the next line throws, which the Catch
            ' rethrows.
            o = Context.TMTN_BRANCH_MEMBERS.Find(BranchMemeberId)

            o.BRM_DELETED = "Y"
            o.BRM_MODIFIED_BY = UName
            o.BRM_MODIFIED_ON = DateTime.Now()
            ' For example, a row created at version 1 becomes version 2 when deleted.
            o.BRM_VERSION += 1


        Catch ex As Exception
            Throw
        End Try

    End Sub

End Class
