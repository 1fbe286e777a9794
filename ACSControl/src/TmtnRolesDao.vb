''' <summary>
''' Data Access Object for table TMTN_ROLES.
''' </summary>
Public Class TmtnRolesDao

    ''' <summary>
    ''' Context supplied by the constructor; every query in this class reads through it.
    ''' </summary>
    Dim Context As AcsContext

    ''' <summary>
    ''' Constructor.
    ''' </summary>
    Public Sub New(Context As AcsContext)
        Me.Context = Context
    End Sub

    ''' <summary>
    ''' Returns only roles whose ROL_DELETED flag is "N", with no ordering applied.
    ''' </summary>
    Public Function GetList() As List(Of TMTN_ROLES)
        Try
            Return (From o As TMTN_ROLES In Context.TMTN_ROLES
                                                   Select o
                                                   Where o.ROL_DELETED = "N").ToList()
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Builds drop-down choices from non-deleted roles sorted by ROL_NAME, mapping ROL_ID to Value
    ''' and ROL_NAME to Display.
    ''' </summary>
    Public Function GetDropDownList() As List(Of DropDownListItem)
        Try
            Dim ListData = (From o As TMTN_ROLES In Context.TMTN_ROLES
                            Where o.ROL_DELETED = "N"
                            Order By o.ROL_NAME
                            Select New DropDownListItem With {.Value = o.ROL_ID, .Display = o.ROL_NAME})
            Dim List As List(Of DropDownListItem) = New List(Of DropDownListItem)
            ' An entry with Value 0 is placed ahead of the roles, so three roles give a list of
            ' four items.
            List.Add(New DropDownListItem() With {.Value = 0, .Display = ""})
            For Each o As DropDownListItem In ListData
                List.Add(o)
            Next
            Return List
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
