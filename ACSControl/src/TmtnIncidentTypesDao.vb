''' <summary>
''' Reads incident types not flagged deleted (TIT_DELETED = "N") from the injected AcsContext,
''' either as full rows or as ID/name pairs ordered by TIT_SEQUENCE for a drop-down.
''' </summary>
Public Class TmtnIncidentTypesDao
  Dim Context As AcsContext
  Public Sub New(Context As AcsContext)
    Me.Context = Context
  End Sub

  Public Function GetList() As List(Of TMTN_INCIDENT_TYPES)
    Try
      Dim l = From o In Context.TMTN_INCIDENT_TYPES
              Where o.TIT_DELETED = "N"
              Select o

      ' ToList runs the deferred query here, so database errors surface inside this method.
      Return l.ToList
    Catch ex As Exception
      Throw
    End Try
  End Function

  Public Function GetDropDownList() As List(Of DropDownListItem)
    Try
      Dim l = From o In Context.TMTN_INCIDENT_TYPES
              Where o.TIT_DELETED = "N"
              Order By o.TIT_SEQUENCE
              Select o.TIT_ID, o.TIT_NAME

      GetDropDownList = New List(Of DropDownListItem)
      ' As with employees, value 0 with blank text comes first and stands for no selection.
      GetDropDownList.Add(New DropDownListItem(0, ""))
      Dim Item As DropDownListItem
      ' The query runs on enumeration; items follow the blank entry in sequence order.
      For Each o In l
        Item = New DropDownListItem
        Item.Value = o.TIT_ID
        Item.Display = o.TIT_NAME
        GetDropDownList.Add(Item)
      Next
    Catch ex As Exception
      Throw
    End Try
  End Function

End Class
