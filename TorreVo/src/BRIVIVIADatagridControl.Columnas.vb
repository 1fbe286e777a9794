' Keeps the grid's column settings, its grouped ListView and its combo lookup values in step
' through the tables of dsDatagridControl. Column definitions go into Columnas and Datos, and
' lookup pairs go into DetalleColumnas or DetalleColumnas_Detalle. The toolstrip menu handlers
' change menu check marks, the VisibleVerColumnasChecked and Agrupacion flags and the grid column
' visibility, then rebuild the list through InitializeListView and SetGroups. Per-group count and
' sum rows are added to ListView2 only after DeleteItemsListViewTotales has run. Several methods
' share the class field drs as a scratch array for Select results. The DataSource overloads record
' the row estimate and pass the data to a worker start method.
Partial Public Class BRIVIVIADatagridControl
    Inherits System.Windows.Forms.UserControl

#Region "Metodos de Agrupamiento"
    ''' <summary>
    ''' Adds two rows to each non-empty group of ListView2: a count row and a sum row. It does
    ''' nothing when columnasagrupamiento is empty. The rows are first built in the temporary
    ''' listtemp and then moved into ListView2 inside one BeginUpdate/EndUpdate block. Total rows
    ''' are marked by a Nothing Tag, and this method and the later sum loop both rely on that mark
    ''' to tell them apart from data rows.
    ''' </summary>
    Private Sub InitializeGroupsListView()
        Dim dispText As String
        Dim item As Windows.Forms.ListViewItem
        Dim subItem As Windows.Forms.ListViewItem.ListViewSubItem
        Dim group As ListViewGroup
        Dim totalfound As Boolean
        Dim i As Integer
        Dim row As DatagridControlDataSet.columnasagrupamientoRow
        Dim index As Integer
        Dim itemIterator As ListViewGroup
        Dim filaRecuento As ListViewItem
        Dim filaSumas As ListViewItem
        Dim listtemp As Windows.Forms.ListView
        Dim ColumnasVisibles() As DatagridControlDataSet.ColumnasRow


        Try
            listtemp = New Windows.Forms.ListView
            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()
            Application.DoEvents()
            If dsDatagridControl.columnasagrupamiento.Count > 0 Then
                ' Element 0 is treated as the column shown in the item's own text, so both subitem
                ' loops below start at index 1, and a total on that column is written to the item
                ' text at the sum step.
                ColumnasVisibles = dsDatagridControl.Columnas.Select("VisibleVerColumnasChecked = 1")
                filaRecuento = Nothing
                filaSumas = Nothing
                Dim totalColumna As Decimal = 0
                Dim dispTextTotal As String = ""
                Dim subitem1 As System.Windows.Forms.ListViewItem.ListViewSubItem = Nothing
                Dim cantidadregistrosGrupo As Integer = 0
                Dim c As Integer = 0

                'Verifica que los registros de totales no estén repetidos se ha tenido que implementar debido a que al cargarse los datos en el ListView2 con la funcion SeleccionarDatosAgrupados
                'esta hace un select al datatable pero el resultado queda en memoria por buen rato junto con o ,sino muchos registros originales terminando por agregar al ListView2 
                'muchos registros de totales duplicados que después hay que borrar. Todo esto según MSProfiler llego a observar y corregir para el control GridBRIVIVIA.
                For Each itemIterator In ListView2.Groups
                    cantidadregistrosGrupo = itemIterator.Items.Count
                    If cantidadregistrosGrupo > 0 Then
                        ' Walks the group from its last item to its first. c drops by one on every
                        ' pass, whether or not an item was removed, so removing at c never shifts
                        ' an item that is still to be checked. Example: with 5 items where items 4
                        ' and 2 have Nothing tags, indexes 4, 3, 2, 1 and 0 are each visited once.
                        c = itemIterator.Items.Count - 1
                        For index = 0 To c
                            ' A Nothing Tag marks a total row left from an earlier run, so it is
                            ' dropped before the group's rows are counted.
                            If itemIterator.Items(c).Tag Is Nothing Then
                                itemIterator.Items.RemoveAt(c)
                            End If
                            c = c - 1
                        Next

                        cantidadregistrosGrupo = itemIterator.Items.Count
                        ' Counts only the data rows left after the purge. A group with 12 data
                        ' rows shows "Total: 12".
                        filaRecuento = New ListViewItem("Total: " & cantidadregistrosGrupo)
                        filaRecuento.UseItemStyleForSubItems = False
                        filaRecuento.Font = New Font("ARIAL", numSizeFont, System.Drawing.FontStyle.Bold)
                        filaRecuento.ForeColor = Color.Maroon
                        filaRecuento.BackColor = Color.LightGray
                        filaRecuento.Group = itemIterator
                        filaRecuento.Tag = Nothing 'Es un elemento creado por código como totalizador y no debe ser tomado en otros procesos
                        ' Adds one blank subitem per remaining visible column, keyed by the column
                        ' name, so that the count row lines up with the data columns.
                        For index = 1 To ColumnasVisibles.Length - 1
                            subitem1 = New ListViewItem.ListViewSubItem
                            subitem1.Name = ColumnasVisibles(index).nombre
                            subitem1.Text = ""

                            subitem1.BackColor = Color.LightGray
                            subitem1.Tag = TorreVo.Controls.BRIVIVIABoolean.Null
                            filaRecuento.SubItems.Add(subitem1)
                        Next
                        listtemp.Items.Add(filaRecuento)

                        ' The sum row starts out labelled with the group header. Its subitems are
                        ' keyed by column name so the totals loop can find each one with
                        ' SubItems(name).
                        filaSumas = New ListViewItem("Total: " & itemIterator.Header)
                        filaSumas.UseItemStyleForSubItems = False
                        filaSumas.BackColor = ColorFondoTotal
                        filaSumas.Font = New Font("ARIAL", numSizeFont, System.Drawing.FontStyle.Underline)
                        filaSumas.ForeColor = Color.White
                        filaSumas.Group = itemIterator
                        filaSumas.Tag = Nothing 'Es un elemento creado por código como totalizador y no debe ser tomado en otros procesos
                        For index = 1 To ColumnasVisibles.Length - 1
                            subitem1 = New ListViewItem.ListViewSubItem
                            subitem1.Name = ColumnasVisibles(index).nombre
                            ' dispTextTotal is set once before the loops and never changed, so
                            ' every sum cell starts out the same. Only the columns listed in
                            ' columnasagrupamiento are overwritten below.
                            subitem1.Text = dispTextTotal

                            subitem1.BackColor = ColorFondoTotal
                            subitem1.ForeColor = Color.White
                            subitem1.Tag = TorreVo.Controls.BRIVIVIABoolean.Null
                            filaSumas.SubItems.Add(subitem1)
                        Next

                        totalfound = False

                        ' Works out one total per configured column, and every total goes into the
                        ' same sum row.
                        For Each columnaTotal As DatagridControlDataSet.columnasagrupamientoRow In dsDatagridControl.columnasagrupamiento

                            totalfound = False
                            drs = dsDatagridControl.Columnas.Select("nombre = '" & columnaTotal.nombre & "'")

                            totalColumna = 0
                            ' Assigning Group above has put the count and sum rows at the end of
                            ' this group's items, so the scan stops two items short. The Tag check
                            ' also skips any other row that has a Nothing tag.
                            cantidadregistrosGrupo = itemIterator.Items.Count - 2
                            For index = 0 To cantidadregistrosGrupo
                                If itemIterator.Items(index).Tag IsNot Nothing Then
                                    ' The column's position is looked up by name in
                                    ' ListView2.Columns. If any data cell is not numeric, the sum
                                    ' is dropped and the value becomes the number of data rows.
                                    ' Example: 3 data rows plus 2 total rows give Count 5, and the
                                    ' total is 3.
                                    If IsNumeric(itemIterator.Items(index).SubItems(ListView2.Columns(columnaTotal.nombre).Index).Text) Then
                                        ' Adds up the cell text as Decimal. Cells "1.5", "2" and
                                        ' "3" give 6.5.
                                        totalColumna += CDec(itemIterator.Items(index).SubItems(ListView2.Columns(columnaTotal.nombre).Index).Text)
                                    Else
                                        cantidadregistrosGrupo = itemIterator.Items.Count - 2
                                        totalColumna = cantidadregistrosGrupo
                                        Exit For
                                    End If
                                End If
                            Next

                            totalfound = True

                            ' When the totalled column is the first visible one, its value
                            ' replaces the "Total: header" text of the row. Otherwise it fills the
                            ' subitem that was named after the column.
                            If ColumnasVisibles(0).nombre = columnaTotal.nombre Then
                                filaSumas.ForeColor = ColorLetraTotal
                                filaSumas.Text = totalColumna
                            Else
                                subitem1 = filaSumas.SubItems(columnaTotal.nombre)
                                subitem1.Text = totalColumna
                                subitem1.ForeColor = ColorLetraTotal
                                subitem1.Font = New Font("ARIAL", numSizeFont, System.Drawing.FontStyle.Underline)
                            End If

                        Next
                        ' Only this row and the count row go into listtemp. Each is tagged
                        ' Nothing, which lets the next run and DeleteItemsListViewTotales find it
                        ' again.
                        listtemp.Items.Add(filaSumas)
                    End If
                Next


                Application.DoEvents()

                Application.DoEvents()
                ' BeginUpdate stops ListView2 from redrawing while rows are moved into it. Sorting
                ' is switched off so that adding rows does not re-sort the list on every insert.
                ListView2.BeginUpdate()
                Application.DoEvents()

                ListView2.Sorting = Windows.Forms.SortOrder.None


                Dim newitem As System.Windows.Forms.ListViewItem = Nothing

                ' A ListViewItem can belong to only one ListView, so each row built in listtemp is
                ' taken out of it and moved to ListView2. Under Mono a Clone's subitems would keep the
                ' original row as owner and be drawn at its place; leaving listtemp also drops the
                ' row's group, so the group is set again.
                While listtemp.Items.Count > 0
                    newitem = listtemp.Items(0)
                    group = newitem.Group
                    listtemp.Items.RemoveAt(0)
                    ' Every row moved from listtemp gets the tooltip "total", so only the
                    ' generated count and sum rows carry it.
                    newitem.ToolTipText = "total"
                    ListView2.Items.Add(newitem)
                    newitem.Group = group
                End While
                Application.DoEvents()
                ListView1.UseWaitCursor = True
                Application.DoEvents()

                ' Turning ascending sorting back on re-sorts the whole list, including the newly
                ' added total rows, by their text.
                ListView2.Sorting = Windows.Forms.SortOrder.Ascending

                Application.DoEvents()

                ListView1.UseWaitCursor = False
                Application.DoEvents()
                ListView2.EndUpdate()

                ' From here on ListView1 refers to the same control as ListView2, so the refresh,
                ' visibility and group-state calls below act on ListView2.
                ListView1 = ListView2
                Application.DoEvents()
                ListView1.Refresh()
                Application.DoEvents()
                ListView1.Visible = False
                Application.DoEvents()
                ListView1.SetGroupState(ListViewGroupState.Collapsible)

                Application.DoEvents()
                ListView1.Visible = True

                Application.DoEvents()

                ' Widens the first column to fit its longest text, which can now be one of the
                ' "Total: ..." labels.
                ListView1.AutoResizeColumn(0, Windows.Forms.ColumnHeaderAutoResizeStyle.ColumnContent)

            End If

        Catch ex As Exception

            Throw ex

        Finally
            ' The wait cursor is cleared even when building the totals failed and the exception is
            ' passed on.
            Application.DoEvents()
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Handles clicks on the grouping menu. The clicked item's Name is either a column name or the
    ''' strTotalizarGrupo entry. The totals entry opens a dialog and rebuilds the total rows. Any
    ''' other entry flips its own check mark, clears every other entry and its Agrupacion flag, and
    ''' regroups ListView2 by the clicked column.
    ''' </summary>
    Private Sub SeleccionarColumnaAgrupamiento(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ColumnaNombre As String
        boolSeleccionarTodos = True

        ColumnaNombre = (CType(sender, System.Windows.Forms.ToolStripMenuItem)).Name
        Dim estadoChecked As Boolean = False
        Dim agruparActiva As Boolean = False
        Dim row As DatagridControlDataSet.ColumnasRow

        Try 'controlador pricipal
            If ColumnaNombre = strTotalizarGrupo Then
                ' The dialog gets BRIVIVIADatos and dtgControl. The Using block disposes it
                ' whatever the result.
                Using frmSelectTotalCols As New BRIVIVIADatagridControlSeleccionarColumnasTotalesDialog(BRIVIVIADatos, dtgControl)
                If frmSelectTotalCols.ShowDialog = Windows.Forms.DialogResult.OK Then

                    Me.Cursor = Cursors.WaitCursor
                    Application.DoEvents()
                    ' Old total rows are removed before new ones are built, so that each group
                    ' ends up with a single count row and a single sum row.
                    DeleteItemsListViewTotales()

                    InitializeGroupsListView()

                End If
                End Using
            Else

                Me.Cursor = Cursors.WaitCursor

                ' Stores the opposite of the clicked item's current check state. This is applied
                ' after the loop below has cleared every item.
                If CType(btnAgrupamiento.DropDownItems(ColumnaNombre), System.Windows.Forms.ToolStripMenuItem).Checked Then
                    estadoChecked = False 'si ya estaba checked, 
                Else
                    estadoChecked = True
                End If

                ' Unchecks every grouping menu item and resets Agrupacion on the Columnas row that
                ' has the same name. Entries without a matching row, such as the totals entry, are
                ' only unchecked.
                For index = 0 To btnAgrupamiento.DropDownItems.Count - 1
                    CType(btnAgrupamiento.DropDownItems(index), System.Windows.Forms.ToolStripMenuItem).Checked = False

                    drs = dsDatagridControl.Columnas.Select("nombre = '" & btnAgrupamiento.DropDownItems(index).Name & "'")

                    If drs.Length > 0 Then
                        drs(0)("Agrupacion") = False

                    End If
                Next
                If btnAgrupamiento.DropDownItems(ColumnaNombre) IsNot Nothing Then
                    CType(btnAgrupamiento.DropDownItems(ColumnaNombre), System.Windows.Forms.ToolStripMenuItem).Checked = estadoChecked
                End If

                ' Leaves Agrupacion set on one row at most: the row named like the clicked item.
                ' agruparActiva depends only on a matching row existing, not on the menu check
                ' state set above.
                For Each row In dsDatagridControl.Columnas
                    row.Agrupacion = False

                    If row.nombre = ColumnaNombre Then
                        row.Agrupacion = True
                        agruparActiva = True
                    End If
                Next
                If agruparActiva Then
                    ' The grouping column is identified by its index in ListView2's columns, which
                    ' is found by the column name.
                    groupColumn = ListView2.Columns(ColumnaNombre).Index
                    SetGroups(groupColumn)
                    BRIVIVIADefaultCursorListView()
                Else
                    BRIVIVIADefaultCursor()
                End If

            End If

        Catch ex As Exception
            ' Errors end here and are shown to the user instead of being passed on, as this method
            ' runs as a menu event handler.
            BRIVIVIAUtilidades.ShowError(ex.Message)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

#End Region

#Region "Metodos de Seleccionar Columnas"

    ''' <summary>
    ''' Handles clicks on the column menu. An item that is already checked is hidden, and hiding
    ''' anything clears the "all" mark. The strSeleccionarColPer entry opens the custom dialog. Any
    ''' other unchecked item, including strSeleccionarColALL, is shown. The "all" entry then shows
    ''' or hides every generic column, following boolSeleccionarTodos. Afterwards the list is
    ''' rebuilt, and regrouped when a grouping column is still flagged.
    ''' </summary>
    Private Sub SeleccionarColumnas(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ColumnaNombre As String
        boolSeleccionarTodos = True

        ColumnaNombre = (CType(sender, System.Windows.Forms.ToolStripMenuItem)).Name
        Try

            If CType(btnColumnas.DropDownItems(ColumnaNombre), System.Windows.Forms.ToolStripMenuItem).Checked Then
                boolSeleccionarTodos = False
                VerColumnasChecked(ColumnaNombre, False)
            Else
                If ColumnaNombre = strSeleccionarColPer Then
                    SeleccionarColumnasPersonalizadas()
                Else
                    VerColumnasChecked(ColumnaNombre, True)
                End If
            End If

            If ColumnaNombre <> strSeleccionarColPer Then

                If ColumnaNombre = strSeleccionarColALL Then
                    SeleccionarTodasLasColumnas(boolSeleccionarTodos)
                Else
                    ' Applies the grid column's current Visible value again to the menu and the
                    ' Columnas row. After the call above this is the value just set.
                    VerColumnasChecked(ColumnaNombre, dtgControl.Columns(ColumnaNombre).Visible)
                End If

                ' Once any column has been hidden, the "all" entry is unchecked. It is never
                ' rechecked here.
                If Not boolSeleccionarTodos Then
                    CType(btnColumnas.DropDownItems(strSeleccionarColALL), System.Windows.Forms.ToolStripMenuItem).Checked = boolSeleccionarTodos
                End If
            End If


            ' The ListView is rebuilt after every visibility change and loses its groups, so they
            ' are set up again below from the Agrupacion flag.
            InitializeListView(False)

            If DatosAgrupados() Then
                ' The filter "Agrupacion" matches rows whose boolean Agrupacion is True. The first
                ' match gives the grouping column, read by name through the strCmbDisplayMember
                ' field.
                drs = dsDatagridControl.Columnas.Select("Agrupacion")

                If drs.Length > 0 Then

                    groupColumn = ListView2.Columns(drs(0)(strCmbDisplayMember).ToString.Trim).Index
                    SetGroups(groupColumn)
                    BRIVIVIADefaultCursorListView()
                Else
                    BRIVIVIADefaultCursor()
                End If
            Else
                BRIVIVIADefaultCursor()
            End If

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Keeps one column's visibility consistent in four places: the menu check mark, the grid
    ''' column, the Prefix of the Datos column and the VisibleVerColumnasChecked flag in Columnas. A
    ''' name with no menu item, grid column or Columnas row is skipped at that step.
    ''' </summary>
    Private Sub VerColumnasChecked(ByVal NombreColumna As String, ByVal Checked As Boolean)

        Try
            If btnColumnas.DropDownItems(NombreColumna) IsNot Nothing Then
                CType(btnColumnas.DropDownItems(NombreColumna), System.Windows.Forms.ToolStripMenuItem).Checked = Checked
            End If
            If dtgControl.Columns(NombreColumna) IsNot Nothing Then

                ' Grid visibility follows the menu item's Checked value, which is equal to Checked
                ' whenever the item exists.
                dtgControl.Columns(NombreColumna).Visible = CType(btnColumnas.DropDownItems(NombreColumna), System.Windows.Forms.ToolStripMenuItem).Checked
                ' Prefix stores the visibility as the text "True" or "False". AgregarColumnas sets
                ' the same marker when the column is created.
                dsDatagridControl.Datos.Columns(NombreColumna).Prefix = dtgControl.Columns(NombreColumna).Visible.ToString

            End If

            drs = dsDatagridControl.Columnas.Select("nombre = '" & NombreColumna & "'")

            If drs.Length > 0 Then
                drs(0)("VisibleVerColumnasChecked") = Checked

                ' A column hidden outside a data load also loses its Agrupacion flag, so a hidden
                ' column does not stay the grouping column. During loading the flag is left alone.
                If Not dtgControl.Cargando Then
                    If Not Checked Then
                        drs(0)("Agrupacion") = Checked
                    End If
                End If


            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only menu items whose Tag is TipoColumna.Generica are shown or hidden. Entries with any
    ''' other Tag keep their state.
    ''' </summary>
    Private Sub SeleccionarTodasLasColumnas(ByVal boolSeleccionarTodos As Boolean)

        Dim column As String

        Try
            column = String.Empty

            For index = 0 To btnColumnas.DropDownItems.Count - 1
                column = btnColumnas.DropDownItems(index).Name

                If btnColumnas.DropDownItems(index).Tag = TipoColumna.Generica Then
                    VerColumnasChecked(column, boolSeleccionarTodos)
                End If

            Next

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Applies the custom column dialog, which edits dsDatagridControl directly. Every column in
    ''' columnas_visibles_disponibles is hidden first, then every column in
    ''' columnas_visibles_seleccionadas is shown, so a name found in both lists ends up visible.
    ''' </summary>
    Private Sub SeleccionarColumnasPersonalizadas()
        Dim row As DatagridControlDataSet.columnas_visibles_disponiblesRow
        Dim Rowselected As DatagridControlDataSet.columnas_visibles_seleccionadasRow

        Try
            Using frmSelect As New BRIVIVIADatagridControlSeleccionarColumnasDialog(dsDatagridControl, dtgControl)
            If frmSelect.ShowDialog() = Windows.Forms.DialogResult.OK Then
                boolSeleccionarTodos = True

                For Each row In dsDatagridControl.columnas_visibles_disponibles
                    VerColumnasChecked(row.nombre, False)

                Next

                For Each Rowselected In dsDatagridControl.columnas_visibles_seleccionadas
                    VerColumnasChecked(Rowselected.nombre, True)
                Next
                ' The "all" entry stays checked only when something was selected and nothing is
                ' left available. Examples: 5 selected and 0 available gives True, 3 selected and
                ' 2 available gives False, 0 selected gives False.
                If dsDatagridControl.columnas_visibles_seleccionadas.Count = 0 Or _
                    (dsDatagridControl.columnas_visibles_seleccionadas.Count > 0 And dsDatagridControl.columnas_visibles_disponibles.Count > 0) Then
                    boolSeleccionarTodos = False
                End If

                CType(btnColumnas.DropDownItems(strSeleccionarColALL), System.Windows.Forms.ToolStripMenuItem).Checked = boolSeleccionarTodos
            End If
            End Using
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Metodos de Agregar Columnas y Datos"
    ''' <summary>
    ''' Carga Datos a travez de Objetos Creados y un List
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="list"></param>
    ''' <param name="CantidadTotalFilas"></param>
    ''' <remarks></remarks>
    Public Sub DataSource(Of T)(ByVal list As List(Of T), ByVal CantidadTotalFilas As Int64)
        ' Loads a typed list. The list is kept in _List and read from there by StartWorkerList.
        ' dtgControl.Cargando is True only while this call runs, because the Finally block clears
        ' it and restores the cursor as soon as StartWorkerList returns. The toolbar is disabled
        ' here and is not re-enabled in this method.
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.ToolStrip1.Enabled = False
            BRIVIVIAWaitCursor()
            dtgControl.Cargando = True

            ' The caller's estimated total row count is stored in both the field and
            ' EstimatedRowCount.
            _CantidadTotalFilasEstimadas = CantidadTotalFilas
            EstimatedRowCount = _CantidadTotalFilasEstimadas

            _List = list
            'Seleccionar el metodo Worker
            StartWorkerList()

        Catch ex As Exception
            Throw ex
        Finally
            dtgControl.Cargando = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub InitColumnasVisibleVerColumnas()

    End Sub
    ''' <summary>
    ''' Carga Datos a travez de un DataTable
    ''' </summary>
    ''' <param name="DataTable"></param>
    ''' <param name="CantidadTotalFilas"></param>
    ''' <remarks></remarks>
    Public Sub DataSource(ByVal DataTable As DataTable, ByVal CantidadTotalFilas As Int64)
        ' Same sequence as the list overload, except that the DataTable is handed straight to
        ' StartWorkerDataTable instead of being stored first.
        Try
            Me.Cursor = Cursors.WaitCursor
            Me.ToolStrip1.Enabled = False
            BRIVIVIAWaitCursor()
            dtgControl.Cargando = True

            _CantidadTotalFilasEstimadas = CantidadTotalFilas
            EstimatedRowCount = _CantidadTotalFilasEstimadas

            StartWorkerDataTable(DataTable)

        Catch ex As Exception
            Throw ex
        Finally
            dtgControl.Cargando = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    Private Sub PosicionarFila()
        'Posicionar el DataGrid en la primera columna visible y la primera fila
        Try
            ' An empty Datos table leaves the selection and position unchanged.
            If dsDatagridControl.Datos.Count > 0 Then
                Dim modo As DataGridViewSelectionMode = dtgControl.SelectionMode
                ' The selection mode is switched to CellSelect and then set back, so the caller's
                ' mode is kept.
                dtgControl.SelectionMode = DataGridViewSelectionMode.CellSelect

                dtgControl.SelectionMode = modo

                ' Moves the binding source to the first row.
                bsDatagridControl.Position = 0

            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Registers a column once. If a Columnas row with the same name already exists, the call does
    ''' nothing, even when the other arguments differ. A new column gets both a Columnas row holding
    ''' its settings and a typed column in Datos, so the two tables stay in step. An empty titulo
    ''' falls back to the name. VisibleVerColumnas left as Null is taken from visible.
    ''' </summary>
    Public Sub AgregarColumnas(ByVal _
    nombre As String, _
    ByVal titulo As String, _
    ByVal EditarConDobleClic As Boolean, _
    ByVal tipodato As Type, _
    ByVal tipocontrol As Controls.TipoCampoDataGridView, _
    ByVal sololectura As Boolean, _
    ByVal visible As Boolean, _
    ByVal permitenulos As Boolean, _
    ByVal TipoOrden As Controls.TipoOrden, _
    ByVal PermiteModificarEnEdicion As Boolean, _
    ByVal AnchoColumnaAutomatico As Boolean, _
    Optional ByVal AnchoColumnaManual As Integer = 100, _
    Optional ByVal TipoLetrta As Controls.TipoDeLetra = TorreVo.Controls.TipoDeLetra.Normal, _
    Optional ByVal MaxLength As Integer = 0, _
    Optional ByVal ValorDeSecuencia As Boolean = False, _
    Optional ByVal CheckBoxConValoresHomologados As Boolean = False, _
    Optional ByVal CheckBoxValorHomologadoVerdadero As String = "A", _
    Optional ByVal CheckBoxValorHomologadoFalso As String = "I", _
    Optional ByVal Formato As String = "", _
    Optional ByVal FechaDelSistema As Boolean = False, _
    Optional ByVal VisibleVerColumnas As Controls.BRIVIVIABoolean = TorreVo.Controls.BRIVIVIABoolean.Null, _
    Optional ByVal ReemplazarValores As String = "", _
    Optional ByVal AutoIncrementValue As Boolean = False)
        Try

            If dsDatagridControl.Columnas.Select("nombre = '" & nombre & "'").Length = 0 Then

                If String.IsNullOrEmpty(titulo) Then
                    titulo = nombre
                End If

                If VisibleVerColumnas = TorreVo.Controls.BRIVIVIABoolean.Null Then
                    If visible Then
                        VisibleVerColumnas = TorreVo.Controls.BRIVIVIABoolean.Verdadero
                    Else
                        VisibleVerColumnas = TorreVo.Controls.BRIVIVIABoolean.Falso
                    End If
                End If
                ' Arguments are passed by position and must follow the column order of the
                ' Columnas table. VisibleVerColumnas fills two consecutive fields, and the next
                ' field is always False.
                dsDatagridControl.Columnas.AddColumnasRow(nombre, _
                                                          titulo, _
                                                          tipodato.FullName, _
                                                          tipocontrol, _
                                                          sololectura, _
                                                          visible, _
                                                          permitenulos, _
                                                          TipoLetrta, _
                                                          MaxLength, _
                                                          ValorDeSecuencia, _
                                                          CheckBoxConValoresHomologados, _
                                                          CheckBoxValorHomologadoVerdadero, _
                                                          CheckBoxValorHomologadoFalso, _
                                                          TipoOrden, _
                                                          PermiteModificarEnEdicion, _
                                                          AnchoColumnaAutomatico, _
                                                          AnchoColumnaManual, _
                                                          EditarConDobleClic, _
                                                          Formato, _
                                                          FechaDelSistema, _
                                                          VisibleVerColumnas, _
                                                          VisibleVerColumnas, _
                                                          False, _
                                                          ReemplazarValores, _
                                                          AutoIncrementValue)
                dsDatagridControl.Datos.Columns.Add(nombre, tipodato)
                dsDatagridControl.Datos.Columns(nombre).AllowDBNull = permitenulos
                dsDatagridControl.Datos.Columns(nombre).Caption = titulo

                ' Stores the initial visibility as "True" or "False", the same marker that
                ' VerColumnasChecked keeps up to date.
                dsDatagridControl.Datos.Columns(nombre).Prefix = visible.ToString

                ' The length limit applies only to text columns. A MaxLength of 0 becomes -1,
                ' which means no limit for a DataColumn.
                If BRIVIVIAUtilidades.TipoDeDato(tipodato) = BRIVIVIAUtilidades.TipoDato.Texto Then
                    If MaxLength = 0 Then
                        dsDatagridControl.Datos.Columns(nombre).MaxLength = -1
                    Else
                        dsDatagridControl.Datos.Columns(nombre).MaxLength = MaxLength
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Carga los datos de un list para una columna de tipo list
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="list"></param>
    ''' <param name="NombreColumna">Nombre de la columna del grid </param>
    ''' <param name="ValueMember">Nombre del miembro que pertenece al valor a mostrar en el Grid</param>
    ''' <param name="DisplayMember">Nombre del miembro que pertenece al valor a mostrar en el Combo List</param>
    ''' <remarks></remarks>
    Public Sub AgregarDetalleColumnasTipoComboBox(Of T)(ByVal list As IList(Of T), ByVal NombreColumna As String, ByVal ValueMember As Object, ByVal DisplayMember As String)

        ' Adds one DetalleColumnas row per item in list. For each item, the properties of T are
        ' scanned until both the ValueMember value and a non-empty DisplayMember text have been
        ' read. The row is added at that point and the scan stops. An item whose value is Nothing
        ' or whose display text is empty adds no row.
        Try
            Dim index As Integer = 0
            ' Get the properties of the object.
            ' Property descriptors are read once for T and reused for every item.
            Dim pis As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(GetType(T))

            ' Obtener las propiedades invocadas
            Dim _ValueMember As Object = Nothing
            Dim _DisplayMember As String = String.Empty

            For Each item As T In list

                _ValueMember = Nothing
                _DisplayMember = ""

                For Each pi As System.ComponentModel.PropertyDescriptor In pis
                    If pi.Name = ValueMember Then
                        _ValueMember = pi.GetValue(item)
                    End If
                    If pi.Name = DisplayMember Then
                        _DisplayMember = pi.GetValue(item)
                    End If

                    ' The test runs after each property, so the row is added as soon as the second
                    ' of the two members has been read, whichever comes first.
                    If _ValueMember IsNot Nothing And Not String.IsNullOrEmpty(_DisplayMember) Then
                        dsDatagridControl.DetalleColumnas.AddDetalleColumnasRow(NombreColumna, _ValueMember, _DisplayMember)
                        Exit For
                    End If
                Next
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Carga los datos de un list para una columna de tipo list
    ''' </summary>
    ''' <typeparam name="T"></typeparam>
    ''' <param name="list"></param>
    ''' <param name="NombreColumna">Nombre de la columna del grid dependiente </param>
    ''' <param name="ValueMemberColumn">Nombre de la columan del grid dependiente</param>
    ''' <param name="ValueMember">Nombre del miembro que pertenece al valor a mostrar en el Grid dependiente</param>
    ''' <param name="DisplayMember">Nombre del miembro que pertenece al valor a mostrar en el Combo List dependiente</param>
    ''' <remarks></remarks>
    Public Sub AgregarDetalleColumnasTipoComboBox_Detalle(Of T)(ByVal list As IList(Of T), ByVal NombreColumna As String, ByVal ValueMemberColumn As String, ByVal ValueMember As Object, ByVal DisplayMember As String)

        ' Fills DetalleColumnas_Detalle in the same way, but needs three members from each item:
        ' the parent key ValueMemberColumn, the value and the display text. Each row links an
        ' option to the parent value it depends on. Items missing any of the three add no row.
        Try
            Dim index As Integer = 0
            ' Get the properties of the object.
            Dim pis As System.ComponentModel.PropertyDescriptorCollection = System.ComponentModel.TypeDescriptor.GetProperties(GetType(T))

            ' Obtener las propiedades invocadas
            Dim _ValueMember As Object = Nothing
            Dim _ValueMemberColumn As Object = Nothing
            Dim _DisplayMember As String = String.Empty

            For Each item As T In list

                _ValueMember = Nothing
                _ValueMemberColumn = Nothing
                _DisplayMember = ""

                For Each pi As System.ComponentModel.PropertyDescriptor In pis
                    If pi.Name = ValueMember Then
                        _ValueMember = pi.GetValue(item)
                    End If
                    If pi.Name = ValueMemberColumn Then
                        _ValueMemberColumn = pi.GetValue(item)
                    End If
                    If pi.Name = DisplayMember Then
                        _DisplayMember = pi.GetValue(item)
                    End If

                    ' The row is added at the first property after which all three members have
                    ' been read. The scan of that item then ends.
                    If _ValueMember IsNot Nothing And _ValueMemberColumn IsNot Nothing And Not String.IsNullOrEmpty(_DisplayMember) Then
                        dsDatagridControl.DetalleColumnas_Detalle.AddDetalleColumnas_DetalleRow(NombreColumna, _ValueMemberColumn, _ValueMember, _DisplayMember)
                        Exit For
                    End If
                Next
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Agrega detalles de la columna de tipo Combo
    ''' </summary>
    ''' <param name="NombreColumna">Nombre de la columan</param>
    ''' <param name="ValueMember">Datos a mostrar en el control</param>
    ''' <param name="DisplayMember">Datos a mostrar en el Combo</param>
    ''' <remarks></remarks>
    Public Sub AgregarDetalleColumnasTipoComboBox(ByVal NombreColumna As String, ByVal ValueMember As Object, ByVal DisplayMember As String)
        Try
            ' Adds a single lookup pair directly. The value is converted with CStr, so it is
            ' stored as text.
            dsDatagridControl.DetalleColumnas.AddDetalleColumnasRow(NombreColumna, CStr(ValueMember), DisplayMember)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Añade los datos a la tabla Datos tomando en cuenta la configuracion
    ''' predeterminada de las columnas en la tabla Columnas, a travez de valores sueltos
    ''' </summary>
    ''' <param name="Valores"></param>
    ''' <remarks></remarks>
    Public Sub AgregarDatos(ByVal ParamArray Valores() As Object)
        Try
            ' Values are matched by position to the Datos columns, which are in the order
            ' AgregarColumnas added them. Passing more values than there are columns makes
            ' Rows.Add throw.
            dsDatagridControl.Datos.Rows.Add(Valores)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
