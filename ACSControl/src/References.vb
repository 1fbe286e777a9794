' Module fields hold one shared security context, form instances, and menu, branch and city lists
' that any code can reach without passing references.
Imports AcsJobDao.Models
Imports AcsJobDao.Services
Imports AcsJobDao
Module References
    Public ctx As SecurityContext
    Public _loginFrm As LoginFrm
    Public _mainFrm As MainFrm
    Public _menuItems As List(Of TMTN_MENU_ITEMS)
    Public branches As List(Of TMTN_BRANCHES)
    Public cities As List(Of TMTN_CITIES)
    Public _SyncFlow As QuerySyncFlowForm
End Module

''' <summary>
''' Any Sub that takes a single Object argument matches this delegate.
''' </summary>
Public Delegate Sub FunctionCall(ByVal param As Object)
