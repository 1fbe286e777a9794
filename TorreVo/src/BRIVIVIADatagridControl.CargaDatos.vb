' Turns caller data, either a typed list or a DataTable, into tables shaped by the column
' definitions in dsDatagridControl.Columnas, and rebuilds the grouping list view from the loaded
' rows. Both loaders may first register columns through AgregarColumnas when automatic column
' addition is selected. They then apply each definition's ReemplazarValores pairs, checkbox
' mapping and null defaults row by row. ToDataTable does this for lists by reading properties
' through reflection, while LoadDatos copies rows into a table built from the definitions.
' InitializeListView replaces the panel's list view with a new one filled from
' dsDatagridControl.Datos and then builds one group table per column.
Imports TorreVo.Controls
Imports System.Data.DataTableExtensions
Imports System.ComponentModel
Partial Public Class BRIVIVIADatagridControl
    Inherits System.Windows.Forms.UserControl

#Region "Declaraci&oacute;n de Variables"
#End Region

#Region "Propiedades"
    ''' <summary>
    ''' Builds a table from the list in two stages: first the columns, then one row per list item.
    ''' Columns come from dsDatagridControl.Columnas (name plus a type resolved from the tipodato
    ''' string) or, only when there are no definitions, from the public properties of T. Cell values
    ''' are filled only for columns that have a definition row, and only when T has a member with
    ''' that exact name.
    ''' </summary>
    Public Function ToDataTable(Of T)(ByVal List As List(Of T)) As DataTable
        '' Creamos la tabla 
        Dim oDtTable As New System.Data.DataTable
        Dim oInfo() As System.Reflection.MemberInfo
        ' obtenemos las propiedades del objeto T
        Dim tType As Type = GetType(T)
        oInfo = tType.GetMembers()

        '' Si se definieron columnas seleccionadas para mostrar
        For Each campo As DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
            oDtTable.Columns.Add(campo.nombre, Type.GetType(campo.tipodato))
        Next

        ' Fallback schema: every public property of T becomes a column unless it carries
        ' Browsable(False).
        If dsDatagridControl.Columnas.Count = 0 Then
            '' Adicionar todos los campos del objeto a la tabla
            For Each oMemberInfo As System.Reflection.MemberInfo In oInfo
                ' Only properties are used; fields, methods and events returned by GetMembers are
                ' ignored.
                If oMemberInfo.MemberType = System.Reflection.MemberTypes.Property Then
                    Dim ColumnaNoVisible As Boolean = False
                    '' Validar que la columna tenga Atributo BrowsableAttribute (No visible)
                    Dim attributes() As Object = oMemberInfo.GetCustomAttributes(GetType(BrowsableAttribute), False)
                    If attributes.Length > 0 Then
                        '' Si la propiedad existe y es false ** No Visible ***
                        If Not CType(attributes(0), BrowsableAttribute).Browsable Then
                            ColumnaNoVisible = True
                        End If
                    End If
                    '' Si no tiene el Atributo BrowsableAttribute __ Valor False es columna no Visible
                    If Not ColumnaNoVisible Then
                        Dim oColum As System.Data.DataColumn = Nothing
                        Try
                            '' agregamos las columnas
                            If CType(oMemberInfo, System.Reflection.PropertyInfo).PropertyType.Name.Contains("Nullable") Then
                                oColum = New System.Data.DataColumn(oMemberInfo.Name, TorreVo.BRIVIVIAUtilidades.GetTypeFiled(CType(oMemberInfo, System.Reflection.PropertyInfo).PropertyType))
                            Else
                                ' Any failure while building the column, including an unsupported
                                ' type, ends in the catch below, which makes the column a String
                                ' column instead.
                                oColum = New System.Data.DataColumn(oMemberInfo.Name, CType(oMemberInfo, System.Reflection.PropertyInfo).PropertyType)
                            End If

                        Catch ex As Exception
                            '' Si hubiera una causal de error se carga como tipo string la colunna.
                            oColum = New System.Data.DataColumn(oMemberInfo.Name, GetType(String))
                        End Try
                        oDtTable.Columns.Add(oColum)
                    End If
                End If
            Next
        End If
       
        Dim oData As TorreVo.BRIVIVIAUtilidades.TipoDato = 0
        '' Llenamos la tabla usando un bucle for each
        For Each oObject As T In List
            Dim newRow As DataRow = oDtTable.NewRow
            '' Para cada columna
            For Each campo As DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
                ' The lookup is case-sensitive; if T has no member with the definition's name, the
                ' cell stays DBNull and none of the steps below run for it.
                Dim oInfoColumn() As System.Reflection.MemberInfo = tType.GetMember(campo.nombre)
                If oInfoColumn.Length > 0 Then
                    ' A property value of Nothing leaves the cell DBNull, so it later gets the
                    ' type default or the checkbox mapping.
                    If CType(oInfoColumn(0), System.Reflection.PropertyInfo).GetValue(oObject, Nothing) IsNot Nothing Then
                        If String.IsNullOrEmpty(campo.ReemplazarValores) Then
                            newRow(campo.nombre) = CType(oInfoColumn(0), System.Reflection.PropertyInfo).GetValue(oObject, Nothing)
                        Else
                            ' ReemplazarValores holds pairs "old,new" separated by ";". Matching
                            ' ignores case and the written value is upper-cased. Example: value
                            ' "s" with "S,Si;N,No" gives "SI". A value with no matching pair
                            ' leaves the cell DBNull.
                            Dim valoresReemplazo() As String = campo.ReemplazarValores.Split(";")
                            For iValor As Integer = 0 To valoresReemplazo.Length - 1
                                Dim valorReemplazo() As String = valoresReemplazo(iValor).Split(",")
                                If CType(oInfoColumn(0), System.Reflection.PropertyInfo).GetValue(oObject, Nothing).ToString.ToUpper = valorReemplazo(0).ToUpper Then
                                    newRow(campo.nombre) = CType(oInfoColumn(0), System.Reflection.PropertyInfo).GetValue(oObject, Nothing).ToString.ToUpper.Replace(valorReemplazo(0).ToUpper, valorReemplazo(1).ToUpper)
                                End If
                            Next
                        End If
                    End If

                    oData = BRIVIVIAUtilidades.TipoDeDato(Type.GetType(campo.tipodato))
                    If campo.checkboxvalorhomologado Then
                        ' Any value other than the trimmed "true" text, a null too, becomes False.
                        ' This path skips the default filling.
                        If Not newRow.IsNull(campo.nombre) AndAlso newRow.Item(campo.nombre) = campo.CheckBoxValorHomologadoVerdadero.Trim Then
                            newRow.Item(campo.nombre) = True
                        Else
                            newRow.Item(campo.nombre) = False
                        End If
                    Else
                        ' Defaults for empty cells: "" for alphanumeric, 0 for numeric, True for
                        ' booleans. Dates and every other kind stay DBNull.
                        If newRow.IsNull(campo.nombre) Then
                            Select Case BRIVIVIAUtilidades.TipoDeDato(Type.GetType(campo.tipodato))
                                Case BRIVIVIAUtilidades.TipoDato.AlfaNumerico
                                    newRow.Item(campo.nombre) = ""
                                Case BRIVIVIAUtilidades.TipoDato.Numerico
                                    newRow.Item(campo.nombre) = 0
                                Case BRIVIVIAUtilidades.TipoDato.Fecha
                                Case BRIVIVIAUtilidades.TipoDato.FalsoVerdadero
                                    newRow.Item(campo.nombre) = True
                            End Select

                        End If
                    End If
                End If
            Next

            oDtTable.Rows.Add(newRow)
        Next
        Return oDtTable
    End Function


    ''' <summary>
    ''' ''' Cargar datos por lista
    ''' ''' Se debe realizar primero la configuraci&oacte;n del control antes de cargar los datos.
    ''' </summary>
    ''' <param name="list"></param>
    ''' <remarks></remarks>
    Public Sub LoadDatosList(Of T)(ByVal list As List(Of T))
        ' Cargando is raised for the whole load and cleared in Finally, so it is reset even when
        ' loading fails.
        Try
            dtgControl.Cargando = True
            Dim props As PropertyDescriptorCollection
            props = TypeDescriptor.GetProperties(GetType(T))
            ' In automatic mode, a column is registered for each property whose kind is boolean,
            ' date, numeric or text; properties of other kinds get no column.
            If _TipoAdicionColumnas = TipoAdicionColumnas.Automatico Then
                For Each c As PropertyDescriptor In props
                    If TorreVo.BRIVIVIAUtilidades.TipoDeDato(c.PropertyType) = TorreVo.BRIVIVIAUtilidades.TipoDato.FalsoVerdadero Or TorreVo.BRIVIVIAUtilidades.TipoDeDato(c.PropertyType) = TorreVo.BRIVIVIAUtilidades.TipoDato.Fecha Or TorreVo.BRIVIVIAUtilidades.TipoDeDato(c.PropertyType) = TorreVo.BRIVIVIAUtilidades.TipoDato.Numerico Or TorreVo.BRIVIVIAUtilidades.TipoDeDato(c.PropertyType) = TorreVo.BRIVIVIAUtilidades.TipoDato.Texto Then
                        AgregarColumnas(c.Name, c.Name, _EditarConDobleClic, TorreVo.BRIVIVIAUtilidades.GetTypeFiled(c.PropertyType), TipoCampoDataGridView.TextBox, False, True, True, TipoOrden.PorDefecto, True, True, 100, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Null, "", False)
                    End If
                Next

            End If

            Dim FDatos As New DatagridControlDataSet.DatosDataTable
            FDatos.Merge(dsDatagridControl.Datos, True, System.Data.MissingSchemaAction.Add)
            ' The built table is kept in dtList. AcceptChanges marks every row Unchanged, so any
            ' later row state reflects only edits made after loading.
            dtList = ToDataTable(list)
            dtList.AcceptChanges()
        Catch ex As Exception
            Throw ex
        Finally
            dtgControl.Cargando = False

        End Try
    End Sub

    ''' <summary>
    ''' Cargar datos
    ''' Se debe realizar primero la configuraci&oacte;n del control antes de cargar los datos.
    ''' </summary>
    ''' <param name="DataTable"></param>
    ''' <remarks></remarks>
    Public Sub LoadDatos(ByVal DataTable As DataTable)
        Try
            ' Unlike the list loader, automatic mode here registers every input column whatever
            ' its type.
            If _TipoAdicionColumnas = TipoAdicionColumnas.Automatico Then
                For Each c As DataColumn In DataTable.Columns

                    AgregarColumnas(c.ColumnName, c.ColumnName, _EditarConDobleClic, TorreVo.BRIVIVIAUtilidades.GetTypeFiled(c.DataType), TipoCampoDataGridView.TextBox, False, True, True, TipoOrden.PorDefecto, True, True, 100, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Null, "", False)
                Next

            End If
            ' The target table has only the defined columns. ImportRow copies values by column
            ' name, so input columns without a definition are dropped. Copied rows keep their
            ' original row state.
            Dim dtImport As New DataTable
            For Each cColumna As DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
                dtImport.Columns.Add(cColumna.nombre, Type.GetType(cColumna.tipodato))
            Next

            For Each cRow As DataRow In DataTable.Rows
                dtImport.ImportRow(cRow)
            Next

            _DataTable = dtImport

            ' Spaces in column names become underscores. This runs after the copy, so matching
            ' against the input used the original names.
            For i As Integer = 0 To _DataTable.Columns.Count - 1
                _DataTable.Columns(i).ColumnName = _DataTable.Columns(i).ColumnName.Replace(" ", "_")
            Next

            Dim oData As TorreVo.BRIVIVIAUtilidades.TipoDato = 0
            '' Llenamos la tabla usando un bucle for each
            For Each cRow As DataRow In _DataTable.Rows
                For Each cColumna As DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
                    If _DataTable.Columns.Contains(cColumna.nombre) Then
                        oData = BRIVIVIAUtilidades.TipoDeDato(Type.GetType(cColumna.tipodato))
                        ' Same replacement rule as in ToDataTable, except that it is applied in
                        ' place. A value with no matching pair keeps its original content instead
                        ' of becoming DBNull. The replaced text is what the checkbox mapping below
                        ' compares.
                        If Not String.IsNullOrEmpty(cColumna.ReemplazarValores) Then
                            Dim valoresReemplazo() As String = cColumna.ReemplazarValores.Split(";")
                            For iValor As Integer = 0 To valoresReemplazo.Length - 1
                                Dim valorReemplazo() As String = valoresReemplazo(iValor).Split(",")
                                If cRow.Item(cColumna.nombre).ToString.ToUpper = valorReemplazo(0).ToUpper Then
                                    cRow.Item(cColumna.nombre) = cRow.Item(cColumna.nombre).ToString.ToUpper.Replace(valorReemplazo(0).ToUpper, valorReemplazo(1).ToUpper)
                                End If
                            Next
                        End If
                        ' Same checkbox mapping as in ToDataTable: only a non-null value equal to
                        ' the trimmed "true" text becomes True, and every other value becomes
                        ' False.
                        If cColumna.checkboxvalorhomologado Then
                            If Not cRow.IsNull(cColumna.nombre) AndAlso cRow.Item(cColumna.nombre) = cColumna.CheckBoxValorHomologadoVerdadero.Trim Then
                                cRow.Item(cColumna.nombre) = True
                            Else
                                cRow.Item(cColumna.nombre) = False
                            End If
                        Else
                            If cRow.IsNull(cColumna.nombre) Then
                                ' Uses the kind computed for this definition; only alphanumeric,
                                ' numeric and boolean cells get a default.
                                Select Case oData
                                    Case BRIVIVIAUtilidades.TipoDato.AlfaNumerico
                                        cRow.Item(cColumna.nombre) = ""
                                    Case BRIVIVIAUtilidades.TipoDato.Numerico
                                        cRow.Item(cColumna.nombre) = 0
                                    Case BRIVIVIAUtilidades.TipoDato.Fecha
                                    Case BRIVIVIAUtilidades.TipoDato.FalsoVerdadero
                                        cRow.Item(cColumna.nombre) = True
                                End Select

                            End If
                        End If
                    End If
                Next
            Next


            dtgControl.Cargando = True

        Catch ex As Exception
            Throw ex
        Finally
            dtgControl.Cargando = False
        End Try

    End Sub
#End Region

    ''' <summary>
    ''' Discards the panel's current list view and builds a new one. Its columns are the definitions
    ''' whose VisibleVerColumnasChecked is 1, and its items come from dsDatagridControl.Datos. Items
    ''' are added only when the grid has rows, and they are limited to the binding source filter
    ''' when one is set. A True argument clears the Agrupacion flag on every definition before the
    ''' rows are added.
    ''' </summary>
    Private Sub InitializeListView(ByVal boolBorrarAgrupaciones As Boolean)
        '' Iniciar la modificaci&oacte;n del objeto
        For i As Integer = 0 To pnlAgrupamiento.Controls.Count - 1
            ' The loop bound is read once, so removing the last control each pass empties the
            ' panel; with 3 controls it removes indexes 2, 1, 0.
            pnlAgrupamiento.Controls.RemoveAt(pnlAgrupamiento.Controls.Count - 1)
        Next
        ListView2 = New BRIVIVIAListView
        ListView2.ContextMenuStrip = ContextMenuStrip1
        ListView2.BeginUpdate()
        ListView2.AllowColumnReorder = True
        ' Dock Fill makes the control fill pnlAgrupamiento once it is parented, so the explicit
        ' Size and Bounds are replaced by layout.
        ListView2.Dock = System.Windows.Forms.DockStyle.Fill
        ListView2.FullRowSelect = True
        ListView2.GridLines = True
        ListView2.Location = New System.Drawing.Point(0, 0)
        ListView2.Name = "ListView2"
        ListView2.Size = New System.Drawing.Size(1052, 382)
        ListView2.TabIndex = 8
        ListView2.UseCompatibleStateImageBehavior = False
        ListView2.View = System.Windows.Forms.View.Details
        ListView2.BackColor = Color.White
        Try
            ListView2.Items.Clear()
            ListView2.Columns.Clear()
            ListView2.Groups.Clear()
            ListView2.Bounds = New Rectangle(New Point(10, 10), New Size(300, 200))

            '* Programmatically adding columns to the ListView (it probably would 
            '* be useful to do this from an XML file to enable customization/localization)
            Dim misColumnas As TorreVo.DatagridControlDataSet.ColumnasRow()
            misColumnas = dsDatagridControl.Columnas.Select("VisibleVerColumnasChecked = 1")
            Dim columnHeader As ColumnHeader = Nothing

            If misColumnas.Length > 0 Then
                For i As Integer = 0 To misColumnas.Length - 1

                    ' A width of -2 sizes the column to its header. It is overwritten with 120
                    ' here and resized again to the header at the end.
                    columnHeader = ListView2.Columns.Add(misColumnas(i).nombre, -2, System.Windows.Forms.HorizontalAlignment.Left)
                    columnHeader.Tag = Type.GetType(misColumnas(i).tipodato.Trim)
                    columnHeader.Width = 120
                    columnHeader.Name = misColumnas(i).nombre
                    ' Each checked definition needs a grid column of the same name; the header
                    ' text is copied from it.
                    columnHeader.Text = dtgControl.Columns(misColumnas(i).nombre).HeaderText
                Next
                ''Se asume que iterará por las filas de la tabla para agregar las columnas

                If dtgControl.RowCount > 0 Then
                    If boolBorrarAgrupaciones Then
                        For Each ColumnaInvisible As TorreVo.DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
                            ColumnaInvisible.Agrupacion = False
                        Next

                    End If
                    ' With a filter set, the same filter string is run against Datos, so the list
                    ' view shows the same rows as the binding source.
                    If Not bsDatagridControl.Filter Is Nothing Then
                        Dim MiDataRows() As DataRow = dsDatagridControl.Datos.Select(bsDatagridControl.Filter)
                        For Each MiDataRow As DataRow In MiDataRows


                            ' The first visible column supplies the item text and the rest become
                            ' subitems in definition order. The Tag holds the source row so an
                            ' item can be traced back to it.
                            Dim ListItem As New ListViewItem(MiDataRow(ListView2.Columns.Item(0).Name).ToString)
                            ListItem.Tag = MiDataRow
                            For iColumna As Integer = 1 To misColumnas.Length - 1
                                ListItem.SubItems.Add(MiDataRow(misColumnas(iColumna).nombre).ToString)
                            Next
                            ListView2.Items.Add(ListItem)


                        Next
                    Else
                        '' Agregar los valores del datagrid
                        For Each cRow As DatagridControlDataSet.DatosRow In dsDatagridControl.Datos


                            Dim ListItem As New ListViewItem(cRow(ListView2.Columns.Item(0).Name).ToString)
                            ListItem.Tag = cRow
                            For iColumna As Integer = 1 To misColumnas.Length - 1
                                ListItem.SubItems.Add(cRow(misColumnas(iColumna).nombre).ToString)
                            Next
                            ListView2.Items.Add(ListItem)


                        Next
                    End If


                    ' Group tables are built only after all items are in ListView2.
                    CreateGroupsHashTable()

                End If


            End If

        Catch ex As Exception
            Throw ex
        Finally
            ' These run in Finally, so the view is always sorted by item text and updating is
            ' always ended, even when filling fails.
            ListView2.Sorting = SortOrder.Ascending
            ListView2.EndUpdate()
            ListView2.ResumeLayout()

        End Try
        ' ListView1 and ListView2 now refer to the same instance.
        ListView1 = ListView2

        ListView1.Parent = pnlAgrupamiento
        ListView1.Refresh()
        ListView1.SmallImageList = ImageList2
        ListView1.LargeImageList = ImageList2
        ListViewOriginal.Refresh()

        If Not _HabilitarAgrupacion Then
            btnAgrupamiento.Visible = False
        End If

        For i As Integer = 0 To ListView1.Columns.Count - 1
            ' Columns whose grid column Tag is Filtro show image 3 from ImageList2, assigned
            ' above; the others show no image.
            If dtgControl.Columns(ListView1.Columns.Item(i).Name).Tag = BRIVIVIATipoEventoEnColumna.Filtro Then
                ListView1.Columns.Item(i).ImageIndex = 3
            Else
                ListView1.Columns.Item(i).ImageIndex = -1
            End If

        Next

        ' A final resize to header size overrides the fixed 120 width set for each column.
        ListView1.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)

    End Sub

    ''' <summary>
    ''' Recreates groupTables with one entry per current list view column, each built by
    ''' CreateGroupsTable for that column index.
    ''' </summary>
    Private Sub CreateGroupsHashTable()

        Try

            ' ReDim without Preserve discards the tables built for the previous list view.
            ReDim groupTables(ListView2.Columns.Count)
            For i As Integer = 0 To ListView2.Columns.Count - 1
                groupTables(i) = CreateGroupsTable(i, ListView2)


            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
