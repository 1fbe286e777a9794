''' <summary>
''' One entry of a combo box or an autocomplete list: the row's id and the text shown. Combos bind
''' ValueMember "Value" and DisplayMember "Display".
''' </summary>
Public Class DropDownListItem
    Public Sub New()
    End Sub

    Public Sub New(ByVal Value As Long, ByVal Display As String)
        Me.Value = Value
        Me.Display = Display
    End Sub

    Public Property Value As Long
    Public Property Display As String
End Class
