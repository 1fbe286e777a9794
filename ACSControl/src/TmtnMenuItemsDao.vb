' Reads and maintains menu item rows through the shared AcsContext, which the caller supplies and
' which every method uses. Deleted rows are hidden by the "N"/"Y" MIT_DELETED flag instead of
' being removed. Update saves its own changes, while Create and Delete only change tracked
' entities, so the caller must call SaveChanges on the same context afterwards. GetList_ctl and
' GetListCount apply the same filters, so a count matches the unpaged list.
Imports System.Data.Entity
Public Class TmtnMenuItemsDao
	Private Context As AcsContext

	Public Sub New(ByVal Context As AcsContext)
		Me.Context = Context
	End Sub

	Public Function GetList() As List(Of TMTN_MENU_ITEMS)
		Try
			' Include loads each item's TMTN_MENUITEM_TYPES navigation in the same query, and the
			' list is ordered by MIT_SEQUENCE.
			Return (From o In Context.TMTN_MENU_ITEMS.Include("TMTN_MENUITEM_TYPES") _
					Where o.MIT_DELETED = "N" _
					Order By o.MIT_SEQUENCE).ToList()
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	Public Function GetList_ctl(ByVal MitName As String, ByVal MitAssemblyName As String, ByVal MitObjectName As String, ByVal MitRootId As Long, ByVal Skip As Long, ByVal Take As Long, ByVal SortExpression As String) As List(Of TMTN_MENU_ITEMS)
		Try
			' Each filter is skipped when its argument is Nothing, or when MitRootId is 0, so
			' passing no filters returns every undeleted row.
			Dim qry = From o In Context.TMTN_MENU_ITEMS _
					Where o.MIT_DELETED = "N" _
					AndAlso (o.MIT_NAME = MitName Or MitName = Nothing) _
					AndAlso (o.MIT_ASSEMBLY_NAME = MitAssemblyName Or MitAssemblyName = Nothing) _
					AndAlso (o.MIT_OBJECT_NAME = MitObjectName Or MitObjectName = Nothing) _
					AndAlso (o.MIT_ROOT_ID = MitRootId Or MitRootId = 0)
			Dim qrySelect = From o In qry _
					Select o
			If SortExpression IsNot Nothing Then
				qrySelect = Util.OrderBy(qrySelect, SortExpression)
			End If
			' When both are 0 the whole sorted list is returned; otherwise, for example, Skip 20
			' and Take 10 return rows 21 to 30.
			If Take = 0 And Skip = 0 Then
				Return qrySelect.ToList()
			Else
				Return qrySelect.Skip(CInt(Skip)).Take(CInt(Take)).ToList()
			End If
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	Public Function GetListCount(ByVal MitName As String, ByVal MitAssemblyName As String, ByVal MitObjectName As String, ByVal MitRootId As Long) As Integer
		Try
			Dim qry = From o In Context.TMTN_MENU_ITEMS _
					Where o.MIT_DELETED = "N" _
					AndAlso (o.MIT_NAME = MitName Or MitName = Nothing) _
					AndAlso (o.MIT_ASSEMBLY_NAME = MitAssemblyName Or MitAssemblyName = Nothing) _
					AndAlso (o.MIT_OBJECT_NAME = MitObjectName Or MitObjectName = Nothing) _
					AndAlso (o.MIT_ROOT_ID = MitRootId Or MitRootId = 0)
			Dim qrySelect = From o In qry _
					Select o
			Return qrySelect.Count()
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Function Create(ByRef o As TMTN_MENU_ITEMS, ByVal UName As String) As TMTN_MENU_ITEMS
		Try
			o.MIT_MODIFIED_BY = UName
			o.MIT_MODIFIED_ON = Date.Now
			o.MIT_CREATED_BY = UName
			o.MIT_CREATED_ON = Date.Now
			o.MIT_DELETED = "N"
			' The id comes from the TMTN_MENU_ITEMS_SEQ sequence before the row is added.
			o.MIT_ID = Util.GetSequence("TMTN_MENU_ITEMS_SEQ", Context)
			Context.TMTN_MENU_ITEMS.Add(o)
		Catch ex As Exception
			Throw
		End Try
		' The new row is only added to the context and Nothing is returned, so the caller reads
		' MIT_ID from o.
		Return Nothing
	End Function

	Public Function Update(ByRef o As TMTN_MENU_ITEMS, ByVal UName As String) As TMTN_MENU_ITEMS
		Try
			Dim u = Context.TMTN_MENU_ITEMS.Find(o.MIT_ID)
			u.MIT_NAME = o.MIT_NAME
			u.MIT_ASSEMBLY_NAME = o.MIT_ASSEMBLY_NAME
			u.MIT_OBJECT_NAME = o.MIT_OBJECT_NAME
			u.MIT_OBJECT_TYPE = o.MIT_OBJECT_TYPE
			u.MIT_RESOURCE_ID = o.MIT_RESOURCE_ID
			u.MIT_ROOT_ID = o.MIT_ROOT_ID
			u.MIT_TYPE_ID = o.MIT_TYPE_ID
			u.MIT_SEQUENCE = o.MIT_SEQUENCE
			u.MIT_INSTANCES = o.MIT_INSTANCES
			u.MIT_SHOWDIALOG = o.MIT_SHOWDIALOG
			u.MIT_IMAGE = o.MIT_IMAGE
			u.MIT_MODIFIED_BY = UName
			u.MIT_MODIFIED_ON = Date.Now
			' Only the listed fields are copied, so created-by values stay unchanged.
			Context.SaveChanges()
		Catch ex As Exception
			Throw ex
		End Try
		Return Nothing
	End Function

	Public Function Delete(ByRef Id As Long, ByVal UName As String) As Object
		Try
			Dim u = Context.TMTN_MENU_ITEMS.Find(Id)
			u.MIT_MODIFIED_BY = UName
			' The row is flagged instead of removed, and the change is not saved here.
			u.MIT_DELETED = "Y"
			Return u
		Catch ex As Exception
			Throw
		End Try
	End Function

	Public Function TypeGetCmbList() As List(Of DropDownListItem)
		Try
			Dim q = (From o In Context.TMTN_MENUITEM_TYPES _
				Where o.MIT_DELETED = "N" _
				Order By o.MIT_NAME _
				Select New With {o.MIT_ID, o.MIT_NAME})
			Dim qList As New List(Of DropDownListItem)
			' Value 0 with display "-" is always first, ahead of the types sorted by name.
			qList.Add(New DropDownListItem(0L, "-"))
			For Each row In q
				Dim i As New DropDownListItem
				i.Value = row.MIT_ID
				i.Display = row.MIT_NAME
				qList.Add(i)
			Next
			Return qList
		Catch ex As Exception
			Throw ex
		End Try
	End Function

	Public Function GetCurrentRepositoyUrl() As String
		Try
			' Returns the URL of the first enabled, undeleted UI row whose version equals the
			' running application's ProductVersion, or Nothing if no row matches.
			Return (From o In Context.TMTN_VERSION_CONTROL _
			 Where o.VCT_DELETED = "N" _
				 AndAlso o.VCT_ENABLED = "Y" _
				 AndAlso o.VCT_TYPE = "UI" _
				 AndAlso o.VCT_APP_VERSION = Application.ProductVersion _
			 Select o.VCT_REPOSITORY_URL
			   ).FirstOrDefault()
		Catch ex As Exception
			Throw
		End Try
	End Function

End Class
