' Partial class of a grid user control that sorts and filters from column headers, changes column
' titles, types and visibility, validates cells and rows, and pages through records. Edits flow
' from the grid through the BindingSource into the Datos table, and validation and change handling
' go to _ValidarCelda, _CeldaModificada, _ValidarFila and _FilaModificada. Column metadata lives
' in the Columnas, columnasdisponibles, columnasdisponiblesagrupamiento and columnasordenamiento
' tables, which these methods keep in step with the grid columns and the btnColumnas menu. The drs
' field is shared scratch space for Select results, and paging keeps numPaginacionRegistroInicial
' as a zero-based record offset. Event handlers report errors through ShowError, while public
' methods rethrow.
#Region "Imports"
Imports System.Drawing.Printing
Imports TorreVo.BRIVIVIAUtilidades
Imports System.IO.Path

#End Region

Partial Public Class BRIVIVIADatagridControl
    Inherits UserControl

#Region "Eventos"
    ''' <summary>
    ''' Passes the dropdown item keyed by strSeleccionarColPer as the sender, so SeleccionarColumnas
    ''' acts as if that menu item had been clicked.
    ''' </summary>
    Private Sub MitSeleccionarColumnas_Click(sender As System.Object, e As System.EventArgs) Handles MitSeleccionarColumnas.Click
        Try
            SeleccionarColumnas(btnColumnas.DropDownItems(strSeleccionarColPer), e)
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Confirma todos los registros marcados como Modified y Added en el DataSource
    ''' </summary>
    Public Sub ConfirmarCambios()
        Try
            ' The flag is raised only while AcceptChanges runs, and the Finally clears it even
            ' when AcceptChanges throws, so it never stays set afterwards.
            _boolConfimandoCambios = True
            ' AcceptChanges turns every Added and Modified row into Unchanged and drops Deleted
            ' rows, so the table no longer reports these rows as pending changes.
            dsDatagridControl.Datos.AcceptChanges()
        Catch ex As Exception
            Throw ex
        Finally
            _boolConfimandoCambios = False
        End Try
    End Sub

    ''' <summary>
    ''' Cancela la confirmacion de cambios hecha por el CancelEdit al agregar un nuevo registro
    ''' </summary>
    Public Sub CancelarConfirmacionCambiosFilaNueva()
        Try
            ' The grid flag is set before the row is re-marked, and it stays set even when there
            ' is no current item.
            dtgControl.CancelarCambiosConfrimadosFilaNueva = True
            If Not _bsDatagridControl.Current Is Nothing Then
                ' SetAdded works only on an Unchanged row, so this expects the new row to have
                ' already been accepted by the CancelEdit.
                CType(_bsDatagridControl.Current, DataRowView).Row.SetAdded()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' In EntityFramework mode, pending binding edits are committed and then saved either cell by
    ''' cell or record by record. Any other mode passes straight to the Finally.
    ''' </summary>
    Public Sub SaveChanges()
        Try

            ' With stored procedures each row is saved on its own, so nothing is pushed here.
            Select Case _ModoDeAccesoADatos
                Case TipoDeAccesoADatos.ProcedimientoAlmacenado

                Case TipoDeAccesoADatos.EntityFramework
                    Cursor = Cursors.WaitCursor

                    ' The grid's Cargando is raised before EndEdit, and the Finally lowers it on
                    ' every path, including ProcedimientoAlmacenado.
                    dtgControl.Cargando = True
                    ' Commits the pending edit in the BindingSource to the underlying DataRow, so
                    ' the save routines below read the latest values.
                    bsDatagridControl.EndEdit()

                    ' Any other value of _TipoModificacionActual commits the edit but saves
                    ' nothing.
                    Select Case _TipoModificacionActual
                        Case TipoDeModificacionActual.Celda 'No hacer el llamado al guardado registro por registro
                            EditarCeldaEstilo()

                        Case TipoDeModificacionActual.Registro 'Hacer el llamado al guardado registro por registro
                            EditarRegistroEstilo()

                    End Select

            End Select

        Catch ex As Exception
            Throw ex
        Finally
            dtgControl.Cargando = False
            Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Maps a boolean cell to the text configured for that column. A value of DBNull or False gives
    ''' CheckBoxValorHomologadoFalso, and True gives CheckBoxValorHomologadoVerdadero, both trimmed.
    ''' </summary>
    Public Function GetValueCheckBox(NombreColumna As String, Row As DataRow) As String

        Try
            Dim boolSetChecked As Boolean = False
            If Row.Item(NombreColumna) IsNot DBNull.Value Then
                If CBool(Row.Item(NombreColumna)) Then
                    boolSetChecked = True
                End If
            Else
            End If
            ' When no Columnas row has this name, drs(0) raises an index error, which is rethrown
            ' to the caller.
            drs = dsDatagridControl.Columnas.Select("nombre = '" & NombreColumna & "'")
            ' IIf evaluates both arguments, so both homologated columns must exist in the Columnas
            ' row, whichever one is returned.
            Return IIf(boolSetChecked, drs(0).Item("CheckBoxValorHomologadoVerdadero").ToString().Trim(), drs(0).Item("CheckBoxValorHomologadoFalso").ToString().Trim())


        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region


#Region "Eventos Encabezados Datagrids - Filtros y ordenamientos"

    ''' <summary>
    ''' Each header click builds a new filter dialog for that column. A sort request from the dialog
    ''' goes to OrdenarColumna, and an OK result rebuilds the list view.
    ''' </summary>
    Private Sub dtgControl_ColumnHeaderMouseClick(sender As Object, e As DataGridViewCellMouseEventArgs) Handles dtgControl.ColumnHeaderMouseClick

        Try
            Dim NombreColumna = dtgControl.Columns(e.ColumnIndex).Name.Trim()

            Dim FormFiltro As New BRIVIVIADatagridControlFiltrosEnColumnasDialog(dtgControl(e.ColumnIndex), NombreColumna, dsDatagridControl, bsDatagridControl, dtgControl, Me, ListView1)
            ' The handler is attached to this dialog instance only, so it goes away with the
            ' dialog.
            AddHandler FormFiltro.DalvodexOrdenarColumnaClick, AddressOf OrdenarColumna

            If FormFiltro.ShowDialog() = Windows.Forms.DialogResult.OK Then
                InitializeListView(False)
            End If

        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Replaces any current sort with a sort on one column. Earlier sort columns go back to the
    ''' available list, a single columnasordenamiento row is written, the column is taken out of the
    ''' available list, the dialog is closed and the data is queried again.
    ''' </summary>
    Private Sub OrdenarColumna(sender As Object, e As EventArgs, NombreColumna As String, TipoOrdenamiento As BRIVIVIAUtilidades.TipoOrdenamiento, FormFiltro As BRIVIVIADatagridControlFiltrosEnColumnasDialog)
        Try
            'Ordena la columna indicada
            Dim strSearchOrderKey = ""
            Dim strTituloColumnaOrd As String = ""
            Dim nuevoRegistro As DatagridControlDataSet.columnasordenamientoRow = Nothing

            ' Returns every current sort column to columnasdisponibles, skipping names already
            ' there, so clearing the sort table below loses none of them.
            For Each i As DataRow In dsDatagridControl.columnasordenamiento
                nuevoRegistro = CType(i, DatagridControlDataSet.columnasordenamientoRow)

                If nuevoRegistro IsNot Nothing Then
                    drs = dsDatagridControl.columnasdisponibles.Select("nombre = '" & nuevoRegistro.nombre & "'", "")
                    If drs.Length = 0 Then
                        dsDatagridControl.columnasdisponibles.AddcolumnasdisponiblesRow(nuevoRegistro.nombre, nuevoRegistro.titulo)
                    End If
                End If
            Next

            dsDatagridControl.columnasordenamiento.Clear()

            ' Any other sort type leaves the key empty, so the sort expression is the bare column
            ' name.
            If TipoOrdenamiento = BRIVIVIAUtilidades.TipoOrdenamiento.Ascendente Then
                strSearchOrderKey = " Asc"
            End If
            If TipoOrdenamiento = BRIVIVIAUtilidades.TipoOrdenamiento.Descendente Then
                strSearchOrderKey = " Desc"
            End If


            ' For example, column Fecha with Descendente gives "Fecha Desc", since the key carries
            ' a leading space.
            BRIVIVIAOrdenamientoColumna = NombreColumna & strSearchOrderKey

            drs = dsDatagridControl.Columnas.Select("nombre = '" & NombreColumna & "'")

            ' If the column is not in Columnas, the sort expression is still stored but no sort
            ' row is added and the available list is left alone.
            If drs.Length > 0 Then
                strTituloColumnaOrd = drs(0).Item("titulo").ToString().Trim()

                ' Stores the display member value, the title, the trimmed "Asc" or "Desc", the
                ' full expression and 0.
                dsDatagridControl.columnasordenamiento.AddcolumnasordenamientoRow(drs(0).Item(strCmbDisplayMember).ToString().Trim(), strTituloColumnaOrd, strSearchOrderKey.Trim, BRIVIVIAOrdenamientoColumna, 0)

                drs = dsDatagridControl.columnasdisponibles.Select("nombre = '" & NombreColumna & "'", "")

                If drs.Length > 0 Then
                    dsDatagridControl.columnasdisponibles.RemovecolumnasdisponiblesRow(CType(drs(0), DatagridControlDataSet.columnasdisponiblesRow))
                End If
            End If

            FormFiltro.Close()

            ' The dialog is already closed when the query runs, and query errors are rethrown to
            ' the code that raised the sort event.
            _ConsultarDatos(Me)
        Catch ex As System.Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Opens a dialog built from the current Filtro value and this control.
    ''' </summary>
    Private Sub btnFiltro_Click(sender As System.Object, e As System.EventArgs) Handles VerFiltroToolStripMenuItem.Click
        Try
            Dim FormFiltro As New BRIVIVIADatagridControlVisualizarFiltroDialog(Filtro, Me)
            FormFiltro.ShowDialog()
        Catch ex As Exception
            ShowError(ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' Returns " Asc" or " Desc" with a leading space, so the result can be appended to a column
    ''' name. Any other value returns an empty string.
    ''' </summary>
    Private Function TipoDeOrdenamiento(TipoOrden As TorreVo.Controls.TipoOrden) As String
        Dim strSearchOrderKey As String = String.Empty
        Try
            Select Case TipoOrden
                Case TorreVo.Controls.TipoOrden.Ascendente
                    strSearchOrderKey = " Asc"
                Case TorreVo.Controls.TipoOrden.Descendente
                    strSearchOrderKey = " Desc"
            End Select

        Catch ex As Exception
            Throw ex
        End Try

        Return strSearchOrderKey
    End Function


    ''' <summary>
    ''' Modifica una columna visible en el datagridview y en el menu de columnas
    ''' </summary>
    ''' <param name="Columna">Nombre columna existente para modificar</param>
    ''' <param name="Visible">mostrar o no la columna</param>
    ''' <param name="Titulo">titulo de la columna</param>
    Public Sub ModificarColumna(Columna As String, Visible As Boolean, Optional Titulo As String = Nothing)
        Try
            drs = dsDatagridControl.Columnas.Select("nombre = '" & Columna & "'", "")
            If drs.Length > 0 Then
                ModificarColumna(Columna, Titulo)
                ' Repeated calls with the same visibility stop here, so menus and lists are not
                ' touched twice.
                If drs(0).Item("visible") <> Visible Then
                    If Not Visible Then
                        If btnColumnas.DropDownItems.ContainsKey(Columna) Then
                            btnColumnas.DropDownItems.RemoveByKey(Columna)
                        End If

                        drsColumnasDisponibles = dsDatagridControl.columnasdisponibles.Select("nombre = '" & Columna & "'")

                        If drsColumnasDisponibles.Length > 0 Then
                            dsDatagridControl.columnasdisponibles.RemovecolumnasdisponiblesRow(CType(drsColumnasDisponibles(0), DatagridControlDataSet.columnasdisponiblesRow))
                        End If
                        drsColumnasDisponiblesagrupamiento = dsDatagridControl.columnasdisponiblesagrupamiento.Select("nombre = '" & Columna & "'")

                        If drsColumnasDisponiblesagrupamiento.Length > 0 Then
                            dsDatagridControl.columnasdisponiblesagrupamiento.RemovecolumnasdisponiblesagrupamientoRow(CType(drsColumnasDisponiblesagrupamiento(0), DatagridControlDataSet.columnasdisponiblesagrupamientoRow))
                        End If
                    End If

                    ' The Columnas row, its VisibleVerColumnasChecked flag and the grid column are
                    ' all updated, so the metadata and the grid agree.
                    drs(0).Item("visible") = Visible
                    If Visible Then
                        drs(0).Item("VisibleVerColumnasChecked") = TorreVo.Controls.BRIVIVIABoolean.Verdadero
                    Else
                        drs(0).Item("VisibleVerColumnasChecked") = TorreVo.Controls.BRIVIVIABoolean.Falso
                    End If

                    dtgControl.Columns(Columna).Visible = Visible
                    Dim tipo As Type = dtgControl.Columns(Columna).GetType
                    ' This compares exact types by name, so a column whose type matches none of
                    ' these names keeps its ColumnaVisible value.
                    If tipo = Type.GetType("TorreVo.BRIVIVIADataGridViewComboBoxColumn") Then
                        CType(dtgControl.Columns(Columna), BRIVIVIADataGridViewComboBoxColumn).ColumnaVisible = Visible
                    ElseIf tipo = Type.GetType("TorreVo.BRIVIVIADataGridViewTextBoxColumn") Then
                        CType(dtgControl.Columns(Columna), BRIVIVIADataGridViewTextBoxColumn).ColumnaVisible = Visible
                    ElseIf tipo = Type.GetType("TorreVo.BRIVIVIADataGridViewCheckBoxColumn") Then
                        CType(dtgControl.Columns(Columna), BRIVIVIADataGridViewCheckBoxColumn).ColumnaVisible = Visible
                    ElseIf tipo = Type.GetType("TorreVo.BRIVIVIADataGridViewImageColumn") Then
                        CType(dtgControl.Columns(Columna), BRIVIVIADataGridViewImageColumn).ColumnaVisible = Visible
                    ElseIf tipo = Type.GetType("TorreVo.BRIVIVIADataGridViewLinkColumn") Then
                        CType(dtgControl.Columns(Columna), BRIVIVIADataGridViewLinkColumn).ColumnaVisible = Visible
                    ElseIf tipo = Type.GetType("TorreVo.BRIVIVIADataGridViewButtonColumn") Then
                        CType(dtgControl.Columns(Columna), BRIVIVIADataGridViewButtonColumn).ColumnaVisible = Visible
                    End If

                End If


            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Scrolls the grid back to its left edge only when it is scrolled horizontally.
    ''' </summary>
    Private Sub AjustarPosicionColumnas()
        Try
            Dim currentColumn As Integer = dtgControl.HorizontalScrollingOffset
            If currentColumn > 0 Then
                dtgControl.HorizontalScrollingOffset = 0
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Modifica una columna Visible
    ''' </summary>
    ''' <param name="Columna">Nombre columna existente para modificar</param>
    ''' <param name="Visible">mostrar o no la columna</param>
    ''' <param name="Titulo">titulo de la columna</param>
    ''' <param name="TipoDato">tipo de dato que acepta la columna</param>
    Public Sub ModificarColumna(Columna As String, Visible As Boolean, Titulo As String, TipoDato As Type)
        Try
            drs = dsDatagridControl.Columnas.Select("nombre = '" & Columna & "'", "")
            If drs.Length > 0 Then
                ModificarColumna(Columna, Titulo)
                ModificarColumna(Columna, TipoDato)
                ModificarColumna(Columna, Visible)
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Modifica el tipo de dato de una columna
    ''' </summary>
    ''' <param name="Columna">Nombre columna existente para modificar</param>
    ''' <param name="TipoDato">tipo de dato que acepta la columna</param>
    Public Sub ModificarColumna(Columna As String, TipoDato As Type)
        Try
            If dtgControl.Columns(Columna).ValueType <> TipoDato Then
                dtgControl.Columns(Columna).ValueType = TipoDato
                dsDatagridControl.Datos.Columns(Columna).DataType = TipoDato
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Modifica el titulo de una columna
    ''' </summary>
    ''' <param name="Columna">Nombre columna existente para modificar</param>
    ''' <param name="Titulo">titulo de la columna</param>
    Public Sub ModificarColumna(Columna As String, Titulo As String)
        Try
            drs = dsDatagridControl.Columnas.Select("nombre = '" & Columna & "'", "")
            If drs.Length > 0 Then

                If Titulo IsNot Nothing Then
                    If drs(0).Item("titulo") <> Titulo Then
                        drs(0).Item("titulo") = Titulo
                        dtgControl.Columns(Columna).HeaderText = Titulo
                        If btnColumnas.DropDownItems.ContainsKey(Columna) Then
                            btnColumnas.DropDownItems(Columna).Text = Titulo
                            btnColumnas.DropDownItems(Columna).ToolTipText = Titulo
                        End If

                        drsColumnasDisponibles = dsDatagridControl.columnasdisponibles.Select("nombre = '" & Columna & "'")
                        If drsColumnasDisponibles.Length > 0 Then
                            drsColumnasDisponibles(0).Item("titulo") = Titulo
                        End If
                        drsColumnasDisponiblesagrupamiento = dsDatagridControl.columnasdisponiblesagrupamiento.Select("nombre = '" & Columna & "'")
                        If drsColumnasDisponiblesagrupamiento.Length > 0 Then
                            drsColumnasDisponiblesagrupamiento(0).Item("titulo") = Titulo
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Eventos Datagridcontrol"

    ''' <summary>
    ''' Commits the edit, then either validates the cell or, when there is no current item, shows
    ''' MensajeError and cancels. Column width is adjusted afterwards, and BRIVIVIACellValidating is
    ''' raised on every path, including a cancelled one.
    ''' </summary>
    Private Sub dtgControl_CellValidating(sender As Object, e As DataGridViewCellValidatingEventArgs) Handles dtgControl.CellValidating
        Dim boolError As Boolean
        Dim CurrentRow As DataRow


        Try
            boolError = CeldaConError
            ' boolCellValidating is raised only while EndEdit commits the value, and the Finally
            ' clears it again on every path.
            boolCellValidating = True
            dtgControl.EndEdit()

            ' CeldaConError is read after EndEdit, so any change made to it while the commit runs
            ' is taken into account.
            If Not CeldaConError Then
                If dtgControl.BRIVIVIACeldaConErrorEnAdicionar Then
                End If

                boolCellValidating = False

                If Not bsDatagridControl.Current Is Nothing Then
                    dtgControl(e.ColumnIndex, e.RowIndex).ErrorText = ""
                    CurrentRow = BRIVIVIACurrentRow()

                    ' A DBNull checkbox becomes False in both the cell and the DataRow before
                    ' _ValidarCelda sees it.
                    If dtgControl(e.ColumnIndex).ColumnaTipoControl = TorreVo.Controls.TipoCampoDataGridView.CheckBox Then
                        If dtgControl(e.ColumnIndex, e.RowIndex).Value Is DBNull.Value Then
                            dtgControl(e.ColumnIndex, e.RowIndex).Value = False
                            CurrentRow(dtgControl(e.ColumnIndex).Name) = False
                        End If
                    End If

                    _ValidarCelda(bsDatagridControl.Current, sender, e)

                Else
                    ' The alert is skipped while loading or when the grid has no rows, so the grid
                    ' is not blocked while it is being filled.
                    If Not dtgControl.Cargando Then
                        If dtgControl.Rows.Count > 0 Then
                            dtgControl(e.ColumnIndex, e.RowIndex).ErrorText = MensajeError
                            ShowAlert(MensajeError)
                            e.Cancel = True
                        End If
                    End If

                End If
            End If


        Catch ex As Exception
            ShowError(ex.Message)
        Finally
            boolCellValidating = False
        End Try
        ' Cargando is raised around the width adjustment so handlers that check it skip their
        ' work. If it was already raised, it is left as the outer loader set it.
        If Not dtgControl.Cargando Then
            Try
                dtgControl.Cargando = True
                AjustarAnchoColumnas(dtgControl.Columns(e.ColumnIndex).Name)

            Catch ex As Exception
            Finally
                dtgControl.Cargando = False
            End Try
        Else

            AjustarAnchoColumnas(dtgControl.Columns(e.ColumnIndex).Name)

        End If


        RaiseEvent BRIVIVIACellValidating(sender, e)
    End Sub


    ''' <summary>
    ''' Checks only when the current binding row is Added. The first visible column that does not
    ''' allow nulls and has empty text in row rowIndex gets an error text, and the method returns
    ''' False. For example, a DBNull value gives an empty string from ToString, so it fails. Any
    ''' other row state returns True.
    ''' </summary>
    Public Function GuardarFila(rowIndex As Integer) As Boolean
        Try

            If CType(_bsDatagridControl.Current, DataRowView).Row.RowState = DataRowState.Added Then
                Dim i As Integer
                dtgControl.EndEdit()
                'Verifica que se han capturado todos los campos requeridos no permiten nulos
                For i = 0 To dtgControl.ColumnsBRIVIVIA.Count - 1
                    If dtgControl(i).ColumnaVisible Then
                        If Not dtgControl(i).ColumnaPermiteNulos Then
                            If String.IsNullOrEmpty(dtgControl(i, rowIndex).Value.ToString) Then
                                dtgControl(i, rowIndex).ErrorText = "Es necesario ingresar la información requerida"
                                Return (False)
                            End If
                        End If
                    End If
                Next

            End If


            Return (True)

        Catch ex As Exception

            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Runs only for real data rows when the grid is neither loading nor adding a new row. It
    ''' commits the binding edit and, for a Modified row, records the changed cell, clears the error
    ''' state and hands the row to _CeldaModificada.
    ''' </summary>
    Private Sub dtgControl_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles dtgControl.CellValueChanged
        Try
            If Not Cargando And Not dtgControl.AgregandoFilaNueva Then

                If e.RowIndex > -1 Then ' El cellvaluechanged se debe disparar por un cambio en el valor de una celda entonces debe ser un row diferente a nuevo
                    If Not bsDatagridControl.Current Is Nothing Then
                        bsDatagridControl.EndEdit()
                        ' Current is checked again because EndEdit has just run.
                        If Not bsDatagridControl.Current Is Nothing Then
                            If BRIVIVIACurrentRow.RowState = DataRowState.Modified Then


                                ' Keeps the cell that was just changed as CeldaAnterior before the
                                ' error state is reset.
                                dtgControl.CeldaAnterior = dtgControl(e.ColumnIndex, e.RowIndex)

                                CeldaConError = False
                                MensajeError = String.Empty

                                If dtgControl(e.ColumnIndex).ColumnaTipoControl = TorreVo.Controls.TipoCampoDataGridView.CheckBox Then
                                    If dtgControl(e.ColumnIndex, e.RowIndex).Value Is DBNull.Value Then
                                        dtgControl(e.ColumnIndex, e.RowIndex).Value = False
                                    End If
                                End If

                                ' Passes the column name, the data access mode and the error flag
                                ' and message, reset just above, so _CeldaModificada starts from a
                                ' clean state.
                                _CeldaModificada(BRIVIVIACurrentRow, sender, e, BRIVIVIACurrentRow.RowState, dtgControl.Columns(e.ColumnIndex).Name, _ModoDeAccesoADatos, CeldaConError, MensajeError)
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Once a row has been left, only a Modified row is passed to _FilaModificada, and the check
    ''' uses the DataRow state rather than the grid.
    ''' </summary>
    Private Sub dtgControl_RowValidated(sender As Object, e As DataGridViewCellEventArgs) Handles dtgControl.RowValidated
        Try
            If Not Cargando Then 'Este if se añade para que los componentes no disparen este evento en su inicialización, valida directamente contra el datasource
                If Not bsDatagridControl.Current Is Nothing Then
                    If CType(bsDatagridControl.Current, DataRowView).Row.RowState = DataRowState.Modified Then
                        _FilaModificada(bsDatagridControl.Current, sender, e)
                    End If
                End If
            End If

        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Every current row goes to _ValidarFila, whatever its state, together with the cancel
    ''' arguments, so the handler can keep the user on the row.
    ''' </summary>
    Private Sub dtgControl_RowValidating(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgControl.RowValidating
        Try
            If Not Cargando Then 'Este if se añade para que los componentes no disparen este evento en su inicialización, valida directamente contra el datasource
                If Not bsDatagridControl.Current Is Nothing Then
                    _ValidarFila(bsDatagridControl.Current, sender, e)
                End If
            End If

        Catch ex As Exception
            ShowError(ex.Message)

        End Try
    End Sub


#End Region

#Region "Eventos Navegador paginacio"

    ''' <summary>
    ''' Shows the one-based range of the current page and the total. For example, offset 20, page
    ''' size 10 and 35 rows give "21 al 30" and "de 35". With 0 rows and offset 0 it shows "0 al 0".
    ''' A negative count leaves the text empty. All four move buttons are enabled again, and the
    ''' click handlers turn them off at the limits.
    ''' </summary>
    Private Sub InitializeNavigator()
        Try
            txtPaginacion.Text = String.Empty
            btnActualizar.Enabled = (EstimatedRowCount <> 0)

            If EstimatedRowCount >= 0 Then
                If EstimatedRowCount = 0 Then
                    txtPaginacion.Text = String.Format("{0} al {1}", numPaginacionRegistroInicial, Math.Min(numPaginacionRegistroInicial + _PaginacionCantidadRegistros, EstimatedRowCount), EstimatedRowCount)
                Else
                    txtPaginacion.Text = String.Format("{0} al {1}", numPaginacionRegistroInicial + 1, Math.Min(numPaginacionRegistroInicial + _PaginacionCantidadRegistros, EstimatedRowCount), EstimatedRowCount)
                End If

                lblContadorPaginacion.Text = "de " & EstimatedRowCount.ToString()
            End If

            btnMoverItemPrevio.Enabled = True
            btnMoverPrimerItem.Enabled = True
            btnMoverSiguienteItem.Enabled = True
            btnMoverUltimoItem.Enabled = True

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing when the count is zero, which matches btnActualizar being disabled in that
    ''' case.
    ''' </summary>
    Private Sub btnActualizar_Click(sender As System.Object, e As System.EventArgs) Handles btnActualizar.Click
        Try
            If EstimatedRowCount <> 0 Then
                RaiseEvent BRIVIVIAActualizar(sender, e)
                ' The specific event is raised first, then BRIVIVIAPaginacion, then the query.
                RaiseEvent BRIVIVIAPaginacion(sender, e)
                RaiseEvent BRIVIVIAConsultarDatos(Me)
            End If
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Moves forward only while the next offset is still below the total. For example, with 35 rows
    ''' and page size 10, offset 20 moves to 30, and the next click disables the button and keeps
    ''' 30. The events and the query are raised either way.
    ''' </summary>
    Private Sub btnMoverSiguienteItem_Click(sender As Object, e As EventArgs) Handles btnMoverSiguienteItem.Click
        Try
            'Avanza pagina 
            If numPaginacionRegistroInicial + BRIVIVIAPaginacionCantidadRegistros < EstimatedRowCount Then
                numPaginacionRegistroInicial += BRIVIVIAPaginacionCantidadRegistros
            Else
                btnMoverSiguienteItem.Enabled = False
            End If

            If numPaginacionRegistroInicial <= 0 Then
                numPaginacionRegistroInicial = 0
            End If

            numPaginacionRegistroInicial = numPaginacionRegistroInicial

            RaiseEvent BRIVIVIAMoverItemSiguiente(sender, e)
            RaiseEvent BRIVIVIAPaginacion(sender, e)
            RaiseEvent BRIVIVIAConsultarDatos(Me)
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' For example, offset 5 with page size 10 cannot move back a full page, so the button is
    ''' disabled and the offset becomes 0.
    ''' </summary>
    Private Sub btnMoverItemPrevio_Click(sender As Object, e As EventArgs) Handles btnMoverItemPrevio.Click
        Try
            If numPaginacionRegistroInicial - BRIVIVIAPaginacionCantidadRegistros >= 0 Then
                numPaginacionRegistroInicial -= BRIVIVIAPaginacionCantidadRegistros
            Else
                btnMoverItemPrevio.Enabled = False
                numPaginacionRegistroInicial = 0
            End If

            If numPaginacionRegistroInicial <= 0 Then
                numPaginacionRegistroInicial = 0
            End If
            numPaginacionRegistroInicial = numPaginacionRegistroInicial
            RaiseEvent BRIVIVIAMoverItemPrevio(sender, e)
            RaiseEvent BRIVIVIAPaginacion(sender, e)
            RaiseEvent BRIVIVIAConsultarDatos(Me)
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Always returns to offset 0 before raising the events and the query.
    ''' </summary>
    Private Sub btnMoverPrimerItem_Click(sender As Object, e As EventArgs) Handles btnMoverPrimerItem.Click
        Try
            numPaginacionRegistroInicial = 0
            RaiseEvent BRIVIVIAMoverPrimerPrimerItem(sender, e)

            RaiseEvent BRIVIVIAPaginacion(sender, e)
            RaiseEvent BRIVIVIAConsultarDatos(Me)

        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Uses the total minus one page, floored at 0. For example, 35 rows with page size 10 give
    ''' offset 25, shown as "26 al 35".
    ''' </summary>
    Private Sub btnMoverUltimoItem_Click(sender As Object, e As EventArgs) Handles btnMoverUltimoItem.Click
        Try
            numPaginacionRegistroInicial = EstimatedRowCount - BRIVIVIAPaginacionCantidadRegistros
            If numPaginacionRegistroInicial <= 0 Then
                numPaginacionRegistroInicial = 0
            End If

            RaiseEvent BRIVIVIAMoverUltimoItem(sender, e)
            RaiseEvent BRIVIVIAPaginacion(sender, e)
            RaiseEvent BRIVIVIAConsultarDatos(Me)

        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Clearing is done by BorrarFiltros, and any error is shown to the user instead of being
    ''' thrown.
    ''' </summary>
    Private Sub btnBorrarFiltros_Click(sender As System.Object, e As System.EventArgs) Handles btnBorrarFiltros.Click
        Try
            BorrarFiltros()

        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub
#End Region
End Class
