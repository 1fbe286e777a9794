''' <summary>
''' Se encarga de administrar las propiedades de la Base de datos
''' </summary>
Public Class ServiceXESys

    ''' <summary>
    ''' Returns True when at least one ALL_USERS row has USERNAME "ACSREADER". The count runs
    ''' against ContextXESys, and any failure propagates.
    ''' </summary>
    Public Function SchemaValidated() As Boolean

        Try
            Using context As New ContextXESys

                Return (From o In context.ALL_USERS
                        Where o.USERNAME = "ACSREADER" Select o).Count <> 0

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Inserts one BRANCH_ID row whose value is CStr of the "BranchId" entry in values.
    ''' </summary>
    Public Sub InitializeProperties(values As Hashtable)

        Try
            Using context As New EntitiesXEControl

                Dim prop As New DB_PROPERTIES
                prop.KEY = "BRANCH_ID"
                prop.VALUE = CStr(values("BranchId"))
                ' A row is added on every call, never updated, so repeats depend on database
                ' constraints.
                context.DB_PROPERTIES.Add(prop)
                context.SaveChanges()

            End Using

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
