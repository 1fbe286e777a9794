''' <summary>
''' One error found while validating an imported row: its line in the sheet, the property, the
''' message and the value given. The property names are the columns of the error grid.
''' </summary>
Public Class ValidationMessage
    Public Property Line As Long
    Public Property propertyName As String
    Public Property errorMessage As String
    Public Property attemptedValue As Object
End Class
