Imports System.Reflection

''' <summary>
''' Messages and type helpers shared by the grid and the screens that host it.
''' </summary>
Public Module BRIVIVIAUtilidades

    ''' <summary>
    ''' Kind of value that TipoDeDato assigns to a type. The Excel export writes Numerico cells as
    ''' Number, Fecha cells as DateTime, and every other kind as String.
    ''' </summary>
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

    ''' <summary>
    ''' Shows only the exception's own Message, without inner exceptions or the stack trace.
    ''' </summary>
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
        ' Nullable.GetUnderlyingType returns Nothing for a type that is not Nullable(Of T), so If
        ' falls back to the type as passed.
        Return If(Nullable.GetUnderlyingType(Tipo), Tipo)
    End Function

    Public Function TipoDeDato(ByVal Tipo As Type) As TipoDato
        ' Nullable types are unwrapped first, so Integer? is Numerico just like Integer. An Enum
        ' reports the code of its underlying integer type, so it also counts as Numerico. Types
        ' with no specific code, such as Guid, Byte() or DBNull, fall through to Otro.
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
    ''' SpreadsheetML namespace. It is used as the default namespace and is also bound to the ss
    ''' prefix, so the ss: attributes and the raw Styles block resolve to it.
    ''' </summary>
    Private Const strHojaExcel As String = "urn:schemas-microsoft-com:office:spreadsheet"

    ''' <summary>
    ''' Writes the shown rows to a file the user chooses, as an MS Excel XML 2003 workbook (opened by
    ''' Excel and LibreOffice, no Excel needed): the column captions, then the rows of Datos, or when
    ''' Agrupado the list as grouped, each group's header before its items and totals. With Visualizar
    ''' the file is then opened; if no program opens it, the file stays and its path is reported.
    ''' </summary>
    Public Sub ExportarExcel(ByVal Datos As DataTable, ByVal Visualizar As Boolean, ByVal Lista As ListView, ByVal Agrupado As Boolean)
        ' Cancelling the dialog returns before any file is created.
        Using dlgGuardar As New SaveFileDialog With {.Filter = "Libro de MS Excel XML 2003 (*.xml)|*.xml", .FileName = "Datos.xml"}
            If dlgGuardar.ShowDialog() <> DialogResult.OK Then Return
            ' The Using closes and flushes the writer before Process.Start, so the program that
            ' opens the file sees a complete document.
            Using hoja As Xml.XmlWriter = Xml.XmlWriter.Create(dlgGuardar.FileName, New Xml.XmlWriterSettings With {.Indent = True})
                hoja.WriteProcessingInstruction("mso-application", "progid=""Excel.Sheet""")
                hoja.WriteStartElement("Workbook", strHojaExcel)
                hoja.WriteAttributeString("xmlns", "ss", Nothing, strHojaExcel)
                ' WriteRaw is not checked by the writer. Its ss prefix depends on the declaration
                ' just above, and date cells refer to this "Fecha" style by its ID.
                hoja.WriteRaw("<Styles><Style ss:ID=""Fecha""><NumberFormat ss:Format=""General Date""/></Style></Styles>")
                hoja.WriteStartElement("Worksheet")
                hoja.WriteAttributeString("ss", "Name", Nothing, "Datos")
                hoja.WriteStartElement("Table")
                ' Grouped output takes its texts from the ListView, so every cell is typed String
                ' and Datos is not read. Each group scans all items, so an item whose Group is
                ' Nothing is not written.
                If Agrupado Then
                    EscribirFilaExcel(hoja, Lista.Columns.Cast(Of ColumnHeader).Select(Function(c) CObj(c.Text)))
                    For Each grupo As ListViewGroup In Lista.Groups
                        EscribirFilaExcel(hoja, {grupo.Header})
                        For Each item As ListViewItem In Lista.Items
                            If item.Group Is grupo Then EscribirFilaExcel(hoja, item.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) CObj(s.Text)))
                        Next
                    Next
                Else
                    ' Ungrouped output writes the raw ItemArray values, so numbers and dates keep
                    ' their cell types. A DBNull becomes an empty String cell.
                    EscribirFilaExcel(hoja, Datos.Columns.Cast(Of DataColumn).Select(Function(c) CObj(c.Caption)))
                    For Each fila As DataRow In Datos.Rows
                        EscribirFilaExcel(hoja, fila.ItemArray)
                    Next
                End If
                ' Closes Table, Worksheet and Workbook, which are still open.
                hoja.WriteEndDocument()
            End Using
            If Visualizar Then
                Try
                    Process.Start(dlgGuardar.FileName)
                Catch ex As Exception
                    ShowAlert("Los datos se guardaron en " & dlgGuardar.FileName & ", pero no se pudo abrir el archivo: " & ex.Message)
                End Try
            End If
        End Using
    End Sub

    ''' <summary>
    ''' Writes one Row holding one Cell per value, each with a typed Data child.
    ''' </summary>
    Private Sub EscribirFilaExcel(ByVal hoja As Xml.XmlWriter, ByVal Valores As IEnumerable(Of Object))
        hoja.WriteStartElement("Row")
        For Each valor As Object In Valores
            hoja.WriteStartElement("Cell")
            Dim tipo As String = "String"
            ' For example, a Decimal 12.5 becomes a Number with the text "12.5", because the
            ' invariant culture is used even where the user's decimal separator is a comma.
            Select Case TipoDeDato(valor.GetType)
                Case TipoDato.Numerico
                    tipo = "Number"
                Case TipoDato.Fecha
                    tipo = "DateTime"
                    ' The StyleID attribute has to be written before the Data child, because
                    ' attributes of Cell must come before its content.
                    hoja.WriteAttributeString("ss", "StyleID", Nothing, "Fecha")
                    ' A date with the time 13:05 becomes the text form "…T13:05:00". Milliseconds
                    ' are dropped, and valor is now a String that is written unchanged below.
                    valor = CDate(valor).ToString("yyyy-MM-ddTHH:mm:ss")
            End Select
            hoja.WriteStartElement("Data")
            hoja.WriteAttributeString("ss", "Type", Nothing, tipo)
            hoja.WriteString(Convert.ToString(valor, Globalization.CultureInfo.InvariantCulture))
            hoja.WriteEndElement()
            hoja.WriteEndElement()
        Next
        hoja.WriteEndElement()
    End Sub

End Module
