' Entity Framework context opened from the "EntitiesAcsControl" connection string, exposing
' fingerprint, person, employee, visit and sync-flow sets. It shares four entity classes with
' EntitiesXEControl.
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure

Public Class EntitiesAcsControl
    Inherits DbContext

    Public Sub New()
        MyBase.New("name=EntitiesAcsControl")
    End Sub

    ''' <summary>
    ''' Throws if code-first model building is attempted, so the mapping must be supplied with the
    ''' connection.
    ''' </summary>
    Protected Overrides Sub OnModelCreating(modelBuilder As DbModelBuilder)
        Throw New UnintentionalCodeFirstException()
    End Sub

    Public Property TMTN_FINGERPRINTS() As DbSet(Of TMTN_FINGERPRINTS)

    Public Property TMTN_PERSONS() As DbSet(Of TMTN_PERSONS)

    Public Property TMTN_EMPLOYEES() As DbSet(Of TMTN_EMPLOYEES)

    Public Property TREC_VISITS() As DbSet(Of TREC_VISITS)

    Public Property TMTN_SYNC_FLOW() As DbSet(Of TMTN_SYNC_FLOW)

End Class
