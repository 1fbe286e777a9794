' Gives the program Entity Framework 6 access to a database whose model is defined outside the
' code. It finds the database through a connection string named AcsContext in the application
' configuration. Queries and changes go through the DbSet properties, one per mapped entity type,
' which DbContext fills in when an instance is constructed. The single stored procedure is reached
' through SP_RECORD_CHECK_OUT, which turns its nullable arguments into typed ObjectParameter
' values and runs the procedure on the underlying ObjectContext. Callers create and own each
' instance, and should dispose it when done.
Imports System.Data.Entity
Imports System.Data.Entity.Core.Objects
Imports System.Data.Entity.Infrastructure

Public Class AcsContext
    Inherits DbContext

    Public Sub New()
        ' The name= form makes Entity Framework look the connection string up only in
        ' configuration; if no entry named AcsContext exists, it throws instead of creating a
        ' database by convention.
        MyBase.New("name=AcsContext")
    End Sub

    Protected Overrides Sub OnModelCreating(ByVal modelBuilder As DbModelBuilder)
        ' The model comes from the existing mapping, so reaching this override means the context
        ' is being used in Code First mode; throwing here stops EF from quietly building a
        ' different model from the classes.
        Throw New UnintentionalCodeFirstException()
    End Sub

    ''' <summary>
    ''' Runs the SP_RECORD_CHECK_OUT function import with a record id, an incident type id and a
    ''' user name. The returned Integer is what ExecuteFunction reports, the number of rows
    ''' affected, not a value computed inside the procedure. The caller creates p_MSG and it is
    ''' passed on unchanged, so anything the procedure writes to it is read from its Value after
    ''' this returns.
    ''' </summary>
    Public Overridable Function SP_RECORD_CHECK_OUT(p_REC_ID As Nullable(Of Integer), p_INCIDENCE_TYPE_ID As Nullable(Of Integer), p_USERNAME As String, p_MSG As ObjectParameter) As Integer
        Dim p_REC_IDParameter As ObjectParameter
        ' Each argument is wrapped the same way: a present value is passed directly, while a
        ' missing one gets a parameter that carries only its type, so the database receives a
        ' typed NULL. For example, p_REC_ID = 42 sends 42, and p_REC_ID = Nothing sends NULL typed
        ' as Integer.
        If p_REC_ID.HasValue Then
            p_REC_IDParameter = New ObjectParameter("P_REC_ID", p_REC_ID)
        Else
            p_REC_IDParameter = New ObjectParameter("P_REC_ID", GetType(Integer))
        End If

        Dim p_INCIDENCE_TYPE_IDParameter As ObjectParameter
        If p_INCIDENCE_TYPE_ID.HasValue Then
            p_INCIDENCE_TYPE_IDParameter = New ObjectParameter("P_INCIDENCE_TYPE_ID", p_INCIDENCE_TYPE_ID)
        Else
            p_INCIDENCE_TYPE_IDParameter = New ObjectParameter("P_INCIDENCE_TYPE_ID", GetType(Integer))
        End If

        Dim p_USERNAMEParameter As ObjectParameter
        ' String is a reference type, so the test is IsNot Nothing rather than HasValue; an empty
        ' string is still sent as a value, not as NULL.
        If p_USERNAME IsNot Nothing Then
            p_USERNAMEParameter = New ObjectParameter("P_USERNAME", p_USERNAME)
        Else
            p_USERNAMEParameter = New ObjectParameter("P_USERNAME", GetType(String))
        End If

        ' The function name and parameter names must match the function import in the model; a
        ' mismatch shows up as an exception at this call, not at compile time.
        Return DirectCast(Me, IObjectContextAdapter).ObjectContext.ExecuteFunction("SP_RECORD_CHECK_OUT", p_REC_IDParameter, p_INCIDENCE_TYPE_IDParameter, p_USERNAMEParameter, p_MSG)
    End Function

    ''' <summary>
    ''' Each set maps to one entity type in the model. DbContext assigns these properties during
    ''' construction, and being Overridable lets them be replaced, for example by a test double.
    ''' </summary>
    Public Overridable Property TMTN_BRANCH_MEMBERS() As DbSet(Of TMTN_BRANCH_MEMBERS)
    Public Overridable Property TMTN_BRANCHES() As DbSet(Of TMTN_BRANCHES)
    Public Overridable Property TMTN_CARRIERS() As DbSet(Of TMTN_CARRIERS)
    Public Overridable Property TMTN_CITIES() As DbSet(Of TMTN_CITIES)
    Public Overridable Property TMTN_CUSTOMERS() As DbSet(Of TMTN_CUSTOMERS)
    Public Overridable Property TMTN_DEPARTMENTS() As DbSet(Of TMTN_DEPARTMENTS)
    Public Overridable Property TMTN_DEVICE_TYPES() As DbSet(Of TMTN_DEVICE_TYPES)
    Public Overridable Property TMTN_DEVICES() As DbSet(Of TMTN_DEVICES)
    Public Overridable Property TMTN_EMPLOYEE_GROUPS() As DbSet(Of TMTN_EMPLOYEE_GROUPS)
    Public Overridable Property TMTN_EMPLOYEES() As DbSet(Of TMTN_EMPLOYEES)
    Public Overridable Property TMTN_ERROR_MESSAGE_CTGRS() As DbSet(Of TMTN_ERROR_MESSAGE_CTGRS)
    Public Overridable Property TMTN_ERROR_MESSAGE_TYPES() As DbSet(Of TMTN_ERROR_MESSAGE_TYPES)
    Public Overridable Property TMTN_ERROR_MESSAGES() As DbSet(Of TMTN_ERROR_MESSAGES)
    Public Overridable Property TMTN_FINGERPRINTS() As DbSet(Of TMTN_FINGERPRINTS)
    Public Overridable Property TMTN_GENDERS() As DbSet(Of TMTN_GENDERS)
    Public Overridable Property TMTN_INCIDENT_TYPES() As DbSet(Of TMTN_INCIDENT_TYPES)
    Public Overridable Property TMTN_MENU_ITEMS() As DbSet(Of TMTN_MENU_ITEMS)
    Public Overridable Property TMTN_MENUITEM_TYPES() As DbSet(Of TMTN_MENUITEM_TYPES)
    Public Overridable Property TMTN_ORGANIZATIONS() As DbSet(Of TMTN_ORGANIZATIONS)
    Public Overridable Property TMTN_PERSONS() As DbSet(Of TMTN_PERSONS)
    Public Overridable Property TMTN_QUOTAS() As DbSet(Of TMTN_QUOTAS)
    Public Overridable Property TMTN_ROL_TYPES() As DbSet(Of TMTN_ROL_TYPES)
    Public Overridable Property TMTN_ROLES() As DbSet(Of TMTN_ROLES)
    Public Overridable Property TMTN_SYNC_FLOW() As DbSet(Of TMTN_SYNC_FLOW)
    Public Overridable Property TMTN_TERMINAL_TYPES() As DbSet(Of TMTN_TERMINAL_TYPES)
    Public Overridable Property TMTN_TERMINALS() As DbSet(Of TMTN_TERMINALS)
    Public Overridable Property TMTN_UID_TYPES() As DbSet(Of TMTN_UID_TYPES)
    Public Overridable Property TMTN_VEHICLE_BRANDS() As DbSet(Of TMTN_VEHICLE_BRANDS)
    Public Overridable Property TMTN_VEHICLE_MODELS() As DbSet(Of TMTN_VEHICLE_MODELS)
    Public Overridable Property TMTN_VEHICLE_TYPES() As DbSet(Of TMTN_VEHICLE_TYPES)
    Public Overridable Property TMTN_VEHICLES() As DbSet(Of TMTN_VEHICLES)
    Public Overridable Property TMTN_VERSION_CONTROL() As DbSet(Of TMTN_VERSION_CONTROL)
    Public Overridable Property TREC_RECORDS() As DbSet(Of TREC_RECORDS)
    Public Overridable Property TREC_VEHICLE_RECORD_TYPES() As DbSet(Of TREC_VEHICLE_RECORD_TYPES)
    Public Overridable Property TREC_VEHICLE_RECORDS() As DbSet(Of TREC_VEHICLE_RECORDS)
    Public Overridable Property TREC_VISITS() As DbSet(Of TREC_VISITS)
    Public Overridable Property TSEC_GROUP_MEMBERS() As DbSet(Of TSEC_GROUP_MEMBERS)
    Public Overridable Property TSEC_GROUP_RESOURCES() As DbSet(Of TSEC_GROUP_RESOURCES)
    Public Overridable Property TSEC_GROUPS() As DbSet(Of TSEC_GROUPS)
    Public Overridable Property TSEC_RESOURCES() As DbSet(Of TSEC_RESOURCES)
    Public Overridable Property TSEC_USERS() As DbSet(Of TSEC_USERS)
    Public Overridable Property TMTN_PERSONS_COLLECTION() As DbSet(Of TMTN_PERSONS_COLLECTION)
    Public Overridable Property VMTN_BRANCH_MEMBERS_VO1() As DbSet(Of VMTN_BRANCH_MEMBERS_VO1)
    Public Overridable Property VMTN_ENABLED_PERSONS_VO1() As DbSet(Of VMTN_ENABLED_PERSONS_VO1)
    Public Overridable Property VMTN_MENU_ITEMS_VO1() As DbSet(Of VMTN_MENU_ITEMS_VO1)
    Public Overridable Property VMTN_PERSONS_VO1() As DbSet(Of VMTN_PERSONS_VO1)
    Public Overridable Property VMTN_VEHICLES_VO1() As DbSet(Of VMTN_VEHICLES_VO1)
    Public Overridable Property VREC_VEHICLE_RECORDS_VO1() As DbSet(Of VREC_VEHICLE_RECORDS_VO1)
    Public Overridable Property VREC_VISITS_VO1() As DbSet(Of VREC_VISITS_VO1)
    Public Overridable Property VSEC_GROUP_MEMBERS_V01() As DbSet(Of VSEC_GROUP_MEMBERS_V01)
    Public Overridable Property VSEC_GROUP_RESOURCES_V01() As DbSet(Of VSEC_GROUP_RESOURCES_V01)
    Public Overridable Property VREC_VISIT_VO2() As DbSet(Of VREC_VISIT_VO2)
    Public Overridable Property TREC_CONNECTION_LOGS() As DbSet(Of TREC_CONNECTION_LOGS)
    Public Overridable Property VREC_RECORDS_VO2() As DbSet(Of VREC_RECORDS_VO2)
    Public Overridable Property VREC_RECORDS_VO3() As DbSet(Of VREC_RECORDS_VO3)
    Public Overridable Property VREC_RECORDS_VO1() As DbSet(Of VREC_RECORDS_VO1)
    Public Overridable Property VREC_RECORDS_VO4() As DbSet(Of VREC_RECORDS_VO4)
    ''' <summary>
    ''' Like every set above, these need matching entity types in the mapping; a set whose type is
    ''' not mapped fails when it is first used, not when the context is created.
    ''' </summary>
    Public Overridable Property TMTN_EMPLOYEES_MOD() As DbSet(Of TMTN_EMPLOYEES_MOD)
    Public Overridable Property TMTN_PERSONS_MOD() As DbSet(Of TMTN_PERSONS_MOD)
End Class
