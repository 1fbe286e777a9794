' Entity Framework context for the "ContextXESys" connection string. ServiceXESys queries its
' ALL_USERS set.
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure

Public Class ContextXESys
    Inherits DbContext

    Public Sub New()
        MyBase.New("name=ContextXESys")
    End Sub

    ''' <summary>
    ''' Throwing blocks code-first from inferring tables, so the model must come from existing
    ''' mapping metadata.
    ''' </summary>
    Protected Overrides Sub OnModelCreating(modelBuilder As DbModelBuilder)
        Throw New UnintentionalCodeFirstException()
    End Sub

    Public Property ALL_USERS As DbSet(Of ALL_USERS)

End Class
