' Entity Framework context for the "EntitiesXEControl" connection string. It exposes employees,
' fingerprints, persons and visits, plus the DB_PROPERTIES key/value table that
' ServiceXESys.InitializeProperties inserts into.
Imports System.Data.Entity
Imports System.Data.Entity.Infrastructure

Public Class EntitiesXEControl
    Inherits DbContext

    Public Sub New()
        MyBase.New("name=EntitiesXEControl")
    End Sub

    ''' <summary>
    ''' Throwing forbids code-first inference, so tables come only from prebuilt mapping metadata.
    ''' </summary>
    Protected Overrides Sub OnModelCreating(modelBuilder As DbModelBuilder)
        Throw New UnintentionalCodeFirstException()
    End Sub

    Public Property TMTN_EMPLOYEES() As DbSet(Of TMTN_EMPLOYEES)

    Public Property TMTN_FINGERPRINTS() As DbSet(Of TMTN_FINGERPRINTS)

    Public Property TMTN_PERSONS() As DbSet(Of TMTN_PERSONS)

    Public Property TREC_VISITS() As DbSet(Of TREC_VISITS)

    Public Property DB_PROPERTIES() As DbSet(Of DB_PROPERTIES)


End Class
