' Manages a data grid user control: clearing filters, the paging buttons, the chart dialog, the
' context menu and switching between the wait panel, the grid and the grouped ListView.
' StartWorkerList and StartWorkerDataTable hide the grid, show pnlWaitCursor and start a
' BackgroundWorker. Its DoWork handler loads rows off the UI thread. Its RunWorkerCompleted
' handler then merges them into dsDatagridControl.Datos, rebinds navigation, editing and totals,
' and applies the grouping layout. It ends by showing either the grid or the grouped ListView.
' dtgControl.Cargando is held True around each bulk change, WorkerCompleted lets the layout step
' run only on the first completion, and each start method ignores calls while its worker is busy.
Imports System.ComponentModel
Imports TorreVo.DatagridControlDataSet
Imports TorreVo.Controls
Imports System.Data.OleDb
Imports System.Drawing.Imaging
Imports System.ComponentModel.Design

Partial Class BRIVIVIADatagridControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Undoes every trace of filtering: the BindingSource filter, the cached _Filtro text and its
    ''' label, the per-column Tag markers, and the filtro values stored in the data set.
    ''' </summary>
    Public Sub BorrarFiltros()
        Try
            ' Cargando stays True for the whole reset and is put back to False in Finally, even
            ' when a step throws.
            dtgControl.Cargando = True

            bsDatagridControl.RemoveFilter()
            _Filtro = ""
            lblFiltro.Text = ""

            Dim intCol As Integer
            ' Each column's Tag is reset to the Null event marker so that no column still looks
            ' filtered.
            For intCol = 0 To Me.BRIVIVIADataGridView.Columns.Count - 1
                Me.BRIVIVIADataGridView.Columns.Item(intCol).Tag = TorreVo.Controls.BRIVIVIATipoEventoEnColumna.Null
            Next

            Dim dr As DatagridControlDataSet.DatosFiltroRow
            ' Blanks the filter text of each DatosFiltroRow rather than deleting the rows, so the
            ' rows themselves survive; the separate filtro table is emptied outright below.
            For Each dr In dsDatagridControl.DatosFiltro
                dr.filtro = ""
            Next
            dsDatagridControl.filtro.Clear()
            DataGridSoloLectura(True, False)
            ' Totals are recomputed last, after the BindingSource filter has been removed.
            ActualizarTotales()
        Catch ex As Exception
            Throw ex
        Finally
            dtgControl.Cargando = False
        End Try
    End Sub

    Private Sub dtgControl_GuardarFila(ByVal Row As Object, ByVal Celda As DataGridViewCell, ByVal TipoAcceso As TipoDeAccesoADatos) Handles dtgControl.BRIVIVIAGuardarFila
        Try

            ' After a row is saved, a control in NoEditable mode is forced back to read-only, so a
            ' save cannot leave the grid open for editing.
            If BRIVIVIATipoDeEdicion = BRIVIVIADatagridControl.TipoEdicion.NoEditable Then
                DataGridSoloLectura(True, False)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub dtgEncabezado_CellEnter(sender As Object, e As DataGridViewCellEventArgs)

    End Sub

    Private Sub dtgEncabezado_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub dtgEncabezado_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs)
    End Sub

    Private Sub dtgControl_SelectionChanged(sender As Object, e As EventArgs) Handles dtgControl.SelectionChanged

    End Sub

    Private Sub btnGrafico_Click(sender As Object, e As EventArgs) Handles btnGrafico.Click
        Try
            ' With no active filter the dialog gets the full Datos table; otherwise it gets a copy
            ' holding only the rows the BindingSource currently exposes.
            If String.IsNullOrEmpty(bsDatagridControl.Filter) Then
                If dsDatagridControl.Datos.Rows.Count > 0 Then
                    Dim dlgGraficar = New BRIVIVIADatagridControlGraficarDialog("Resumen", dsDatagridControl, dsDatagridControl.Datos)
                    dlgGraficar.ShowDialog()
                Else
                    BRIVIVIAUtilidades.ShowAlert("No hay datos cargados para crear un gráfico")
                End If
            Else
                Dim dtDatos As New DatosDataTable
                ' Merge with MissingSchemaAction.Add copies Datos' columns into the new typed
                ' table, and the Clear that follows drops the merged rows, leaving an empty table
                ' with a matching schema.
                dtDatos.Merge(dsDatagridControl.Datos, True, MissingSchemaAction.Add)
                dtDatos.Clear()
                Dim i As Integer
                ' Imports the underlying DataRow of each visible DataRowView; for example, 100
                ' loaded rows with a filter that leaves 12 give a dtDatos of 12 rows.
                For i = 0 To bsDatagridControl.Count - 1
                    dtDatos.ImportRow(CType(bsDatagridControl.Item(i), System.Data.DataRowView).Row)
                Next

                ' A filter that matches nothing yields zero rows, so the same alert is shown as
                ' for an empty load.
                If dtDatos.Rows.Count > 0 Then
                    Dim dlgGraficar = New BRIVIVIADatagridControlGraficarDialog("Resumen", dsDatagridControl, dtDatos)
                    dlgGraficar.ShowDialog()
                Else
                    BRIVIVIAUtilidades.ShowAlert("No hay datos cargados para crear un gráfico")
                End If
            End If
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try


    End Sub


    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' In NoEditable mode the two edit entries are hidden before the menu appears; the items
        ' are looked up by name in the strip's Items collection.
        If BRIVIVIATipoDeEdicion = BRIVIVIADatagridControl.TipoEdicion.NoEditable Then
            CType(sender, ContextMenuStrip).Items("btnEditarCelda").Visible = False
            CType(sender, ContextMenuStrip).Items("btnEditarRegistro").Visible = False
        End If


        ' Subscribers receive the opening menu, the cancel args (so they can set e.Cancel) and the
        ' current row, and can adjust the menu further.
        RaiseEvent BRIVIVIAAbriendoMenu(sender, e, BRIVIVIACurrentRow())
    End Sub

    Private Sub ToolStripDropDownButton2_Click(sender As Object, e As EventArgs)

    End Sub
    Public Sub RetornarCeldaAnterior()
        Try
            ' CeldaConError is set before the move and is left True afterwards; only Cargando is
            ' reset in Finally.
            dtgControl.CeldaConError = True
            dtgControl.Cargando = True

            ' Moves the current cell back to the cell stored in CeldaAnterior.
            dtgControl.CurrentCell = dtgControl.CeldaAnterior

        Catch ex As Exception
            Throw
        Finally
            dtgControl.Cargando = False
        End Try
    End Sub

    Private Sub dtgControl_MultiSelectChanged(sender As Object, e As EventArgs) Handles dtgControl.MultiSelectChanged

    End Sub

    Private Sub dtgControl_ComboBox_SelectedIndexChanged(sender As Object, e As EventArgs) Handles dtgControl.ComboBox_SelectedIndexChanged
        RaiseEvent ComboBox_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub dtgControl_ComboBox_SelectedItemValueChange(sender As Object, e As EventArgs) Handles dtgControl.ComboBox_SelectedItemValueChange
        RaiseEvent ComboBox_SelectedItemValue(sender, e)
    End Sub

    Private Sub dtgControl_DropDown(sender As Object, e As EventArgs) Handles dtgControl.ComboBox_DropDown
        ' Passes the column and cell that own the open combo, both read from the grid's
        ' CurrentCell at the moment the dropdown opens.
        RaiseEvent ComboBox_DropDown(sender, e, dtgControl.Columns(dtgControl.CurrentCell.ColumnIndex), dtgControl.CurrentCell)
    End Sub

    Public Sub PaginacionPorDefecto(TipoPaginacion As TipoPaginacion)
        ' The enum value is used directly as the combo index, so the TipoPaginacion values must
        ' match the order of the combo items.
        cmbPaginacionNumeroRegistros.SelectedIndex = CInt(TipoPaginacion)

        If TipoPaginacion = BRIVIVIADatagridControl.TipoPaginacion.Todos Then
            btnMoverItemPrevio.Enabled = False
            btnMoverSiguienteItem.Enabled = False
            btnMoverPrimerItem.Enabled = False
            btnMoverUltimoItem.Enabled = False
        End If
    End Sub

    Private Sub cmbPaginacionNumeroRegistros_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbPaginacionNumeroRegistros.SelectedIndexChanged
        Try
            ' SelectedIndex is compared against the TipoPaginacion values; any other index, such
            ' as -1 with nothing selected, leaves the four navigation buttons as they were.
            Select Case cmbPaginacionNumeroRegistros.SelectedIndex
                Case BRIVIVIADatagridControl.TipoPaginacion.Cincuenta, BRIVIVIADatagridControl.TipoPaginacion.Cien
                    btnMoverPrimerItem.Enabled = True
                    btnMoverSiguienteItem.Enabled = True
                    btnMoverUltimoItem.Enabled = True
                    btnMoverItemPrevio.Enabled = True
                Case BRIVIVIADatagridControl.TipoPaginacion.Todos
                    btnMoverPrimerItem.Enabled = False
                    btnMoverSiguienteItem.Enabled = False
                    btnMoverUltimoItem.Enabled = False
                    btnMoverItemPrevio.Enabled = False
            End Select

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Swaps the grid for the wait panel and shows the given control (here the progress bar). When
    ''' called from another thread it re-enters itself on the UI thread through Me.Invoke. With
    ''' visible False it changes nothing.
    ''' </summary>
    Private Sub SetWaitCursor(ByVal control As Control, ByVal visible As Boolean)
        Try

            ' InvokeRequired is true on a worker thread, for example when called from
            ' BackgroundWorkerListView_DoWork, because Windows Forms controls must be touched only
            ' on the thread that created them.
            If (control.InvokeRequired) Then
                Dim d As New SetWaitCursorCallback(AddressOf SetWaitCursor)
                Me.Invoke(d, New Object() {control, visible})
            Else
                If visible Then
                    Me.Cursor = Cursors.WaitCursor
                    ' Each DoEvents lets pending paint messages run, so every visibility change
                    ' shows on screen before the next step.
                    Application.DoEvents()

                    dtgControl.Visible = False
                    Application.DoEvents()

                    pnlWaitCursor.Visible = True
                    Application.DoEvents()

                    pnlWaitCursor.BringToFront()
                    Application.DoEvents()

                    control.Visible = visible
                    Application.DoEvents()
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds navigator bindings and button wiring on the UI thread, marshalling through
    ''' Me.Invoke when called from another thread.
    ''' </summary>
    Private Sub SetNavegation(ByVal control As BRIVIVIADatagridControl)
        Try

            If (control.InvokeRequired) Then
                Dim d As New SetNavegationCallback(AddressOf SetNavegation)
                Me.Invoke(d, New Object() {control})
            Else
                InitializeNavigator()
                Initialize()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Same marshalling pattern as SetNavegation, applied to making the grid read-only.
    ''' </summary>
    Private Sub SetDatagridSoloLectura(ByVal control As BRIVIVIADatagridControl)
        Try

            If (control.InvokeRequired) Then
                Dim d As New SetDatagridSoloLecturaCallback(AddressOf SetDatagridSoloLectura)
                Me.Invoke(d, New Object() {control})
            Else
                DataGridSoloLectura(True, False)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Public counterpart of the wait-panel branch of SetWaitCursor: hides the grid and shows the
    ''' wait panel and progress bar, but leaves the mouse cursor unchanged.
    ''' </summary>
    Public Sub BRIVIVIAWaitCursor()
        Try
            dtgControl.Visible = False
            Application.DoEvents()

            pnlWaitCursor.Visible = True
            Application.DoEvents()

            pbBarraEspera.Visible = True
            Application.DoEvents()

            pnlWaitCursor.BringToFront()
            Application.DoEvents()

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reverses BRIVIVIAWaitCursor: hides the wait panel and progress bar, shows the grid in front
    ''' and restores the default cursor.
    ''' </summary>
    Public Sub BRIVIVIADefaultCursor()
        Try
            pnlWaitCursor.Visible = False
            Application.DoEvents()

            pbBarraEspera.Visible = False
            Application.DoEvents()

            dtgControl.Visible = True
            Application.DoEvents()

            dtgControl.BringToFront()

            Application.DoEvents()

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Ends waiting like BRIVIVIADefaultCursor but shows the ListView and grouping panel instead of
    ''' the grid, which stays hidden.
    ''' </summary>
    Public Sub BRIVIVIADefaultCursorListView()
        Try
            pnlWaitCursor.Visible = False
            Application.DoEvents()

            pbBarraEspera.Visible = False
            Application.DoEvents()

            ListView1.Visible = True
            Application.DoEvents()

            pnlAgrupamiento.Visible = True
            Application.DoEvents()

            pnlAgrupamiento.BringToFront()

            Application.DoEvents()
            ' Gives focus to the grouping panel so keyboard input goes to the grouped view rather
            ' than the hidden grid.
            pnlAgrupamiento.Focus()
            Application.DoEvents()

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub
#Region "Multi-Tarea BRIVIVIADatagridControl.List"

    ''' <summary>
    ''' Inicia una tarea que llama a la funcion LoadDatos 
    '''   pasandole como parametro la lista asignado en la propiedad  List
    ''' </summary>
    Public Sub StartWorkerList()
        ' RunWorkerAsync throws InvalidOperationException on a busy worker, so a second start
        ' while loading returns silently instead.
        If BackgroundWorkerList.IsBusy = True Then
            Return
        Else

            ' Datos is emptied before the load starts, so the grid shows no stale rows while the
            ' worker runs.
            dsDatagridControl.Datos.Clear()

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            ListView1.Visible = False
            Application.DoEvents()

            dtgControl.Visible = False
            Application.DoEvents()

            pnlWaitCursor.Visible = True
            Application.DoEvents()

            pnlWaitCursor.BringToFront()
            Application.DoEvents()

            pbBarraEspera.Visible = True
            Application.DoEvents()

            ' DoWork runs on a thread-pool thread and reads _List. The UI is touched again only in
            ' RunWorkerCompleted.
            BackgroundWorkerList.RunWorkerAsync()
            Return
        End If
    End Sub

    Private Sub BackgroundWorkerList_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerList.DoWork
        Try
            ' Errors are shown from inside DoWork and not rethrown, so RunWorkerCompleted still
            ' runs its full rebinding path.
            LoadDatosList(_List)

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    Private Sub BackgroundWorkerList_ProgressChanged(sender As System.Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerList.ProgressChanged

    End Sub


    Private Sub BackgroundWorkerList_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerList.RunWorkerCompleted
        Try
            ' Runs on the UI thread after the list load; Finally always resets Cargando, sets
            ' WorkerCompleted to True and restores the default cursor.
            Me.Cursor = Cursors.WaitCursor

            ListView1.Visible = False
            Application.DoEvents()

            dtgControl.Cargando = True
            Application.DoEvents()

            dsDatagridControl.Datos.Clear()
            ' Merge with preserveChanges True and MissingSchemaAction.Ignore copies the rows of
            ' dtList and drops any column Datos does not define.
            dsDatagridControl.Datos.Merge(dtList, True, MissingSchemaAction.Ignore)

            ' Enlazar el datagrid con el datasource
            InitializeColumns()
            DataGridSoloLectura(True, False)
            Application.DoEvents()

            ActualizarTotales()

            Application.DoEvents()

            ' Enlazar los datos con el TextboxControl , para que realice la navegación 
            InitializeNavigator()

            Application.DoEvents()

            ' Enlazar los botones para 
            Initialize()
            Application.DoEvents()

            'Cargar los combos de edicion
            DataGridInicializarEdicion()
            Application.DoEvents()

            'Ir a la primera fila
            PosicionarFila()

            Application.DoEvents()
            ToolStrip1.Enabled = True

            ' Disables paging when the whole result fits on one page: for example, with 30 rows
            ' loaded, EstimatedRowCount 30 and a page size of 50, both checks pass and all four
            ' move buttons are turned off.
            If dtgControl.RowCount = EstimatedRowCount Then
                If dtgControl.RowCount < BRIVIVIAPaginacionCantidadRegistros Then
                    btnMoverItemPrevio.Enabled = False
                    btnMoverPrimerItem.Enabled = False
                    btnMoverSiguienteItem.Enabled = False
                    btnMoverUltimoItem.Enabled = False
                End If
            End If

            'Trigger the event when completed
            _BRIVIVIABackgroundWorkerDataTableRunWorkerCompleted(sender, e)

            Application.DoEvents()

            'Grafica la lista
            InitializeListView(_InitializeDatasource)
            Application.DoEvents()

            'Inicializa el Layout para crear la grafica
            InitializeLayout()

            ' Grouping is applied when no data source is being initialized or this is the first
            ' completion; every other case ends by showing the grid.
            If _InitializeDatasource = False Or WorkerCompleted = False Then
                If DatosAgrupados() Then
                    'Inicializa la Grafica
                    drs = dsDatagridControl.Columnas.Select("Agrupacion")

                    If drs.Length > 0 Then
                        'Buscar la Columna que estará agrupada
                        groupColumn = ListView1.Columns(drs(0).Item(strCmbDisplayMember).ToString.Trim).Index

                        'Ordenar ascendentemente en la columna agrupada
                        ListView1.Sorting = SortOrder.Ascending

                        SetGroups(groupColumn)
                        BRIVIVIADefaultCursorListView()
                    Else
                        BRIVIVIADefaultCursor()
                    End If
                Else
                    BRIVIVIADefaultCursor()
                End If
            Else
                BRIVIVIADefaultCursor()
            End If

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        Finally
            WorkerCompleted = True
            dtgControl.Cargando = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Inicializa el Layout para crear la grafica
    ''' </summary>
    Private Sub InitializeLayout()
        Dim strColumna As String
        Try
            If WorkerCompleted = False Then
                If BRIVIVIALayoutType IsNot Nothing Then
                    If BRIVIVIALayoutType.BRIVIVIALayoutTypeDefault = TorreVo.Controls.BRIVIVIALayoutType.ListView Then

                        'Buscar la Columna que estará agrupada
                        drs = dsDatagridControl.Columnas.Select("nombre = '" & BRIVIVIALayoutType.BRIVIVIALayoutColumnNameGroup & "'", "")

                        If drs.Length > 0 Then

                            drs(0).Item("Agrupacion") = True
                            ' The group column's title, not its name, is stored on each total row
                            ' added below.
                            strColumna = CStr(drs(0).Item("titulo"))

                            'Ingresar las columnas totales
                            For i As Integer = 0 To BRIVIVIALayoutType.BRIVIVIALayoutColumnNameTotalGroup.Length - 1
                                ' Adds one columnasagrupamiento row per total column name, each
                                ' tied to the group column title with 0 as its third value.
                                BRIVIVIADatos.columnasagrupamiento.AddcolumnasagrupamientoRow(BRIVIVIALayoutType.BRIVIVIALayoutColumnNameTotalGroup(i).ToString, strColumna, 0)
                            Next
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Multi-Tarea BRIVIVIADatagridControl.DataTable"

    ''' <summary>
    ''' Inicia una tarea que llama a la funcion LoadDatos 
    '''   pasandole como parametro el DataTable que se debe pasar
    '''   como parametro al procedimiento asignado para que retorne los datos 
    ''' </summary>
    Public Sub StartWorkerDataTable(DataTable As DataTable)
        ' Same busy guard as StartWorkerList; the DataTable argument reaches DoWork as e.Argument.
        If BackgroundWorkerDataTable.IsBusy = True Then
            Return
        Else

            Me.Cursor = Cursors.WaitCursor
            Application.DoEvents()

            ' Detaching ListView1 from its parent and suspending its drawing and layout keeps it
            ' from repainting while the worker refills the data.
            ListView1.Parent = Nothing
            Application.DoEvents()

            ListView1.Visible = False
            Application.DoEvents()

            ListView1.SendToBack()
            Application.DoEvents()

            dtgControl.Visible = False
            Application.DoEvents()

            ListView1.BeginUpdate()
            Application.DoEvents()

            ListView1.SuspendLayout()
            Application.DoEvents()

            pnlWaitCursor.Visible = True
            Application.DoEvents()

            pnlWaitCursor.BringToFront()
            Application.DoEvents()

            pbBarraEspera.Visible = True
            Application.DoEvents()

            BackgroundWorkerDataTable.RunWorkerAsync(DataTable)
            Return
        End If
    End Sub

    Private Sub BackgroundWorkerDataTable_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerDataTable.DoWork
        Try
            ' Exceptions are written to debug output and rethrown, so RunWorkerCompleted receives
            ' them in e.Error.
            LoadDatos(CType(e.Argument, DataTable))
        Catch ex As Exception
            Debug.Write(ex.Message)
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Termina de cargar los datos y se puede continar editando o navegando entre los datos
    ''' </summary>
    Private Sub BackgroundWorkerDataTable_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerDataTable.RunWorkerCompleted
        Try
            ' A load error rethrown by DoWork arrives here in e.Error. The message is shown, the
            ' grid comes back, and nothing is merged or rebound.
            If e.Error IsNot Nothing Then
                BRIVIVIAUtilidades.ShowError(e.Error.Message)
                BRIVIVIADefaultCursor()
                Return
            End If

            dtgControl.Cargando = True
            Application.DoEvents()

            dsDatagridControl.Datos.Clear()
            Application.DoEvents()

            ' The merge reads _DataTable rather than e.Result, so the data loaded in DoWork must
            ' already be in that field by the time this handler runs.
            dsDatagridControl.Datos.Merge(_DataTable, True, MissingSchemaAction.Ignore)
            Application.DoEvents()

            ' AcceptChanges marks every merged row as Unchanged, so the freshly loaded data is not
            ' treated as pending edits.
            dsDatagridControl.Datos.AcceptChanges()
            Application.DoEvents()

            ' Enlazar el datagrid con el datasource

            DataGridSoloLectura(True, False)
            Application.DoEvents()

            ActualizarTotales()

            Application.DoEvents()

            ' Enlazar los datos con el TextboxControl , para que realice la navegación 
            InitializeNavigator()

            Application.DoEvents()

            ' Enlazar los botones para 
            Initialize()
            Application.DoEvents()

            'Cargar los combos de edicion
            DataGridInicializarEdicion()
            Application.DoEvents()

            'Ir a la primera fila
            PosicionarFila()

            Application.DoEvents()
            ToolStrip1.Enabled = True

            ' Raises the same completion event as the list path, with this worker's sender and
            ' args.
            _BRIVIVIABackgroundWorkerDataTableRunWorkerCompleted(sender, e)

            Application.DoEvents()

            'Grafica la lista
            InitializeListView(_InitializeDatasource)
            Application.DoEvents()

            'Inicializar los datos de la presentación para grafica
            InitializeLayout()

            If _InitializeDatasource = False Or WorkerCompleted = False Then
                If DatosAgrupados() Then
                    'Inicializa la Grafica
                    drs = dsDatagridControl.Columnas.Select("Agrupacion")

                    If drs.Length > 0 Then

                        'Buscar la Columna que estará agrupada
                        groupColumn = ListView1.Columns(drs(0).Item(strCmbDisplayMember).ToString.Trim).Index

                        'Ordenar ascendentemente en la columna agrupada
                        ListView1.Sorting = SortOrder.Ascending

                        SetGroups(groupColumn)

                        'Mostrar el ListView
                        BRIVIVIADefaultCursorListView()
                    Else
                        BRIVIVIADefaultCursor()
                    End If
                Else
                    BRIVIVIADefaultCursor()
                End If
            Else
                BRIVIVIADefaultCursor()
            End If

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        Finally
            ' Only Cargando is reset here; WorkerCompleted and the cursor are left to the branches
            ' above.
            dtgControl.Cargando = False
        End Try
    End Sub

#End Region

#Region "Multi-Tarea BRIVIVIADatagridControl.ListView"

    ''' <summary>
    ''' Groups the ListView by the given column index on a background worker; calls made while it is
    ''' busy are ignored.
    ''' </summary>
    Public Sub StartWorkerListView(IdColumn As Integer)
        If BackgroundWorkerListView.IsBusy = True Then
            Return
        Else

            BackgroundWorkerListView.RunWorkerAsync(IdColumn)
            Return
        End If
    End Sub


    Private Sub BackgroundWorkerListView_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerListView.DoWork
        Try
            ' Called from the worker thread, so SetWaitCursor marshals itself onto the UI thread
            ' to show the wait panel and progress bar.
            SetWaitCursor(pbBarraEspera, True)
            Application.DoEvents()

            SetGroups(CInt(e.Argument))
            Application.DoEvents()

        Catch ex As Exception
            ' Exceptions are only written to debug output, so RunWorkerCompleted still runs and
            ' shows the ListView even after a failed grouping.
            Debug.Write(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Termina de agrupar los datos y muestra el ListView
    ''' </summary>
    Private Sub BackgroundWorkerListView_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerListView.RunWorkerCompleted
        Try
            ' Subscribers are notified before the ListView is shown.
            _BRIVIVIABackgroundWorkerListViewRunWorkerCompleted(sender, e)

            'Mostrar el ListView
            BRIVIVIADefaultCursorListView()

        Catch ex As Exception
            System.Diagnostics.Debug.WriteLine(ex.Message)
        End Try
    End Sub

#End Region
    Private Sub btnMinimizar_Click(sender As Object, e As EventArgs) Handles btnMinimizar.Click
        Try
            ' Toggles the header panel; the image key shows the arrow for the next action, down
            ' when collapsed and up when expanded.
            If pnlEncabezado.Visible = True Then
                btnMinimizar.ImageKey = "bullet_arrow_down.png"
                pnlEncabezado.Visible = False
            Else
                btnMinimizar.ImageKey = "bullet_arrow_up.png"
                pnlEncabezado.Visible = True
            End If
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub
    Private Sub BtnBuscar_Click(sender As Object, e As EventArgs)
        Try
            ' Only forwards the click to subscribers of BRIVIVIABuscarClick.
            RaiseEvent BRIVIVIABuscarClick(sender, e)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub CreateMyListView(NombreColumna As String, AgruparColumna As Boolean)

        Dim objPanelAgrupamiento As New BRIVIVIAPanelAgrupamientoControl
        ' Initialize receives the column name, the grouping flag and the shared data set.
        objPanelAgrupamiento.Initialize(NombreColumna, AgruparColumna, dsDatagridControl)

    End Sub
End Class
