Imports System.Reflection

''' <summary>
''' Messages and type helpers shared by the grid and the screens that host it.
''' </summary>
Public Module BRIVIVIAUtilidades

    Public Enum TipoDato As Integer
        Texto = 0
        AlfaNumerico = 1
        Numerico = 2
        Fecha = 3
        FalsoVerdadero = 4
        Otro = 5
    End Enum

    Public Enum TipoOrdenamiento As Integer
        Ascendente = 1
        Descendente = 2
    End Enum

    Public Sub ShowError(ByVal Mensaje As String)
        MessageBox.Show(Mensaje, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub

    Public Sub ShowError(ByVal ex As Exception)
        ShowError(ex.Message)
    End Sub

    Public Sub ShowAlert(ByVal Mensaje As String)
        MessageBox.Show(Mensaje, "Alerta", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
    End Sub

    ''' <summary>
    ''' The type itself, or the underlying type of a Nullable, e.g. Long for Long?.
    ''' </summary>
    Public Function GetTypeFiled(ByVal Tipo As Type) As Type
        Return If(Nullable.GetUnderlyingType(Tipo), Tipo)
    End Function

    Public Function TipoDeDato(ByVal Tipo As Type) As TipoDato
        Select Case Type.GetTypeCode(GetTypeFiled(Tipo))
            Case TypeCode.String
                Return TipoDato.Texto
            Case TypeCode.Char
                Return TipoDato.AlfaNumerico
            Case TypeCode.Byte, TypeCode.SByte, TypeCode.Int16, TypeCode.UInt16, TypeCode.Int32, TypeCode.UInt32,
                 TypeCode.Int64, TypeCode.UInt64, TypeCode.Single, TypeCode.Double, TypeCode.Decimal
                Return TipoDato.Numerico
            Case TypeCode.DateTime
                Return TipoDato.Fecha
            Case TypeCode.Boolean
                Return TipoDato.FalsoVerdadero
        End Select
        Return TipoDato.Otro
    End Function

    ''' <summary>
    ''' STAND-IN until the Excel export is written (a later issue): the export button reports this.
    ''' </summary>
    Public Sub ExportarExcel(ByVal Datos As DataTable, ByVal Visualizar As Boolean, ByVal Lista As ListView, ByVal Agrupado As Boolean)
        Throw New NotImplementedException("La exportación a MS Excel no está disponible todavía.")
    End Sub

End Module
