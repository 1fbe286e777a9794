''' <summary>
''' Reads and writes employee rows through one AcsContext, and every query treats only rows whose
''' EMP_DELETED flag is "N" as live. Create stamps audit fields, version 1, the enabled flag and a
''' sequence-drawn ID, but only adds the entity to the context, so the caller must call SaveChanges
''' afterwards. Update copies a fixed set of fields onto the tracked row and saves at once.
''' GetDropDownList joins employees to persons to build name-sorted picker entries.
''' </summary>
Public Class TmtnEmployeesDao
  ''' <summary>
  ''' Pending additions from Create stay in this context until some later SaveChanges on it.
  ''' </summary>
  Dim Context As AcsContext
  Public Sub New(Context As AcsContext)
    Me.Context = Context
  End Sub

  Public Function GetList() As List(Of TMTN_EMPLOYEES)
    Try
      ' Sorted by EMP_ID descending, so rows with higher IDs come first.
      Dim l = From o In Context.TMTN_EMPLOYEES
              Where o.EMP_DELETED = "N"
              Order By o.EMP_ID Descending
              Select o

      Return l.ToList
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function GetByPersonId(ByVal PersonId As Long) As TMTN_EMPLOYEES
    Try
      ' Include loads the related branch rows in the same query; FirstOrDefault yields Nothing
      ' when no live employee has this person ID.
      Dim l = From o In Context.TMTN_EMPLOYEES.Include("TMTN_BRANCHES")
              Where o.EMP_DELETED = "N" And o.EMP_PERSON_ID = PersonId
              Select o

      Return l.FirstOrDefault
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function GetByPersonId_Mod(ByVal PersonId As Long) As TMTN_EMPLOYEES_MOD
    Try
      Dim l = From o In Context.TMTN_EMPLOYEES_MOD
              Where o.EMP_DELETED = "N" And o.EMP_PERSON_ID = PersonId
              Select o

      Return l.FirstOrDefault
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function Create(ByRef o As TMTN_EMPLOYEES, ByVal UName As String) As TMTN_EMPLOYEES
    Try
      With o
        .EMP_CREATED_BY = UName
        .EMP_CREATED_ON = Now
        .EMP_MODIFIED_BY = UName
        .EMP_MODIFIED_ON = Now
        .EMP_VERSION = 1
        .EMP_DELETED = "N"
        .EMP_ENABLED = "Y"
        ' The key comes from the database sequence before the entity is added.
        .EMP_ID = Util.GetSequence("TMTN_EMPLOYEES_SEQ", Context)
      End With
      Context.TMTN_EMPLOYEES.Add(o)
      Return o
    Catch ex As Exception
      Throw
    End Try
  End Function


  Public Function Update(ByRef o As TMTN_EMPLOYEES, ByVal UName As String) As TMTN_EMPLOYEES
    Try
      Dim oToBeUpdated As TMTN_EMPLOYEES
      ' Only the fields assigned below are copied; others on the stored row are kept.
      oToBeUpdated = Context.TMTN_EMPLOYEES.Find(o.EMP_ID)
      With oToBeUpdated
        .EMP_BRANCH_ID = o.EMP_BRANCH_ID
        .EMP_GROUP_ID = o.EMP_GROUP_ID
        .EMP_PHONE = o.EMP_PHONE
        .EMP_SALARY = o.EMP_SALARY
        .EMP_ROLE_ID = o.EMP_ROLE_ID
        .EMP_EMAIL = o.EMP_EMAIL
        .EMP_REPORT_TO = o.EMP_REPORT_TO
        .EMP_BIRTH_DATE = o.EMP_BIRTH_DATE
        .EMP_HIRE_DATE = o.EMP_HIRE_DATE
        ' Version comes from the caller's copy, so passing version 3 stores 4.
        .EMP_VERSION = o.EMP_VERSION + 1
        .EMP_MODIFIED_BY = UName
        .EMP_MODIFIED_ON = Now
      End With
      Context.SaveChanges()
      Return oToBeUpdated
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function GetDropDownList() As List(Of DropDownListItem)
    Try
      Dim l = From o In Context.TMTN_EMPLOYEES
              Join Person In Context.TMTN_PERSONS On o.EMP_PERSON_ID Equals Person.PER_ID
              Where o.EMP_DELETED = "N"
              Order By Person.PER_NAME
              Select o.EMP_ID, Person.PER_NAME

      GetDropDownList = New List(Of DropDownListItem)
      ' A leading entry with value 0 and empty text comes before the sorted names.
      GetDropDownList.Add(New DropDownListItem(0, ""))
      Dim Item As DropDownListItem
      For Each o In l
        Item = New DropDownListItem
        Item.Value = o.EMP_ID
        Item.Display = o.PER_NAME
        GetDropDownList.Add(Item)
      Next
    Catch ex As Exception
      Throw
    End Try
  End Function

End Class
