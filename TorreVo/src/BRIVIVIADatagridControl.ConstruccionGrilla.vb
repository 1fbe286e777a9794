' Builds and configures the grid's columns from the column-definition table
' dsDatagridControl.Columnas, sizes them, paints read-only and editable cells, and relays the
' toolbar buttons and grid callbacks to the host as events. LoadDataGridControl creates the
' columns once, then calls InitializeColumns (widths, hiding, colors) and
' DataGridSoloLectura(True), which by default ends in DataGridInicializarEdicion to reopen the
' columns that are not edited by double-click. The methods share class fields: strNombreColumna
' and drs are overwritten as scratch values, and boolInitialize decides whether
' AjustarAnchoColumnas does anything. Most relayed events are suppressed while
' _boolConfimandoCambios is True.
Imports System.ComponentModel

Partial Public Class BRIVIVIADatagridControl
    Inherits UserControl

    ''' <summary>
    ''' Turns each row of the Columnas table into a typed grid column (text box, combo box, check
    ''' box or percentage) and copies every column setting from the definition onto it.
    ''' </summary>
    Private Sub LoadDataGridControl()
        Try
            ' Columns are only built when the grid has none, so calling this again does not add
            ' duplicate columns.
            If dtgControl.Columns.Count = 0 Then
                Dim strColumna As String = String.Empty

                ' Copies the selection mode, the two cell colors and the data-access mode from
                ' this control onto the inner grid before any column exists.
                dtgControl.SelectionMode = Me._TipoSeleccion
                dtgControl.ColorGrillaEdicion = Me.BRIVIVIAColorGrillaEdicion
                dtgControl.ColorGrillaSoloLectura = Me.BRIVIVIAColorGrillaSoloLectura
                dtgControl.BRIVIVIAModoDeAccesoADatos = Me.BRIVIVIAModoDeAccesoADatos

                Dim _PrimeraIteracion As Boolean = True

                ' Columns are added in the order of the rows in Columnas, which sets their display
                ' order.
                For Each rowColumnas As DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
                    _PrimeraIteracion = True
                    strColumna = rowColumnas.nombre
                    ' strNombreColumna is a class field rather than a local, so after the loop it
                    ' still holds the last definition's name; DataGridSoloLectura(False) also
                    ' overwrites it.
                    strNombreColumna = strColumna

                    ' When the data source is being initialized, the remembered column-picker
                    ' state is reset to its loaded value and passed to VerColumnasChecked before
                    ' the visibility test below reads it.
                    If _InitializeDatasource Then
                        rowColumnas.VisibleVerColumnasChecked = rowColumnas.VisibleVerColumnasLoad
                        VerColumnasChecked(strColumna, rowColumnas.visible)
                    End If

                    ' Each branch sets the same common properties; only the combo branch binds a
                    ' list, and only the percentage branch centers its cells.
                    Select Case rowColumnas.tipocontrol
                        Case TorreVo.Controls.TipoCampoDataGridView.TextBox  ' textbox 
                            Dim textboxColumn As New BRIVIVIADataGridViewTextBoxColumn

                            textboxColumn.Name = strNombreColumna
                            textboxColumn.DataPropertyName = strNombreColumna
                            textboxColumn.HeaderText = rowColumnas.titulo
                            textboxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                            ' Type.GetType resolves tipodato by name, so it must hold a name the
                            ' runtime can find, such as System.Decimal; an unknown name gives
                            ' Nothing as the ValueType.
                            textboxColumn.ValueType = Type.GetType(rowColumnas.tipodato)
                            textboxColumn.ValueType = Type.GetType(rowColumnas.tipodato)
                            textboxColumn.ReadOnly = rowColumnas.sololectura
                            ' MaxInputLength limits typing in the cell editor only; values already
                            ' in the data source are not cut.
                            textboxColumn.MaxInputLength = rowColumnas.maxlength
                            textboxColumn.ColumnaVisible = rowColumnas.visible
                            textboxColumn.ColumnaPermiteNulos = rowColumnas.permitenulos
                            textboxColumn.ColumnaSoloLectura = rowColumnas.sololectura
                            textboxColumn.ColumnaTipoControl = rowColumnas.tipocontrol
                            textboxColumn.ColumnaTipoDeLettra = rowColumnas.tipoletra
                            textboxColumn.ColumnaValorDeSecuencia = rowColumnas.valordesecuencia
                            textboxColumn.ColumnaPermiteModificarEnEdicion = rowColumnas.PermiteModificarEnEdicion
                            textboxColumn.ColumnaEditarConDobleClic = rowColumnas.EditarConDobleClic
                            textboxColumn.ColummnaFechaDelSistema = rowColumnas.FechaDelSistema
                            ' Read-only columns get the read-only tooltip text so the user sees
                            ' why the cell cannot be edited.
                            If textboxColumn.ReadOnly Then
                                textboxColumn.ToolTipText = strCampoSoloLectura
                            End If

                            ' VisibleVerColumnasChecked is three-state: Null falls back to the
                            ' definition's visible flag, Verdadero shows the column, and any other
                            ' value hides it. For example, visible = True with a checked state of
                            ' Falso gives a hidden column.
                            If rowColumnas.VisibleVerColumnasChecked = TorreVo.Controls.BRIVIVIABoolean.Null Then
                                textboxColumn.Visible = rowColumnas.visible
                            Else
                                If rowColumnas.VisibleVerColumnasChecked = TorreVo.Controls.BRIVIVIABoolean.Verdadero Then
                                    textboxColumn.Visible = True
                                Else
                                    textboxColumn.Visible = False
                                End If
                            End If
                            ' A format string is applied only when one is defined; otherwise the
                            ' cell style keeps its default formatting.
                            If String.IsNullOrEmpty(rowColumnas.Formato) = False Then
                                textboxColumn.DefaultCellStyle.Format = rowColumnas.Formato
                            End If

                            dtgControl.Columns.Add(textboxColumn)
                        Case TorreVo.Controls.TipoCampoDataGridView.ComboBox  ' combox
                            Dim ComboxColumn As New BRIVIVIADataGridViewComboBoxColumn

                            ComboxColumn.Name = strNombreColumna
                            ComboxColumn.DataPropertyName = strNombreColumna
                            ComboxColumn.HeaderText = rowColumnas.titulo
                            ComboxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                            ComboxColumn.ValueType = Type.GetType(rowColumnas.tipodato)
                            ' Looks for this column's list items in DetalleColumnas; drs is a
                            ' shared field and the query is repeated for the DataSource below.
                            drs = dsDatagridControl.DetalleColumnas.Select("columna = '" & strNombreColumna & "'", "")
                            Dim bdsource As New BindingSource

                            ' When DetalleColumnas has no items for the column, the list comes
                            ' from DetalleColumnas_Detalle instead. The DataSource is an array of
                            ' DataRows filtered by column name.
                            If drs.Length > 0 Then
                                ComboxColumn.DataSource = dsDatagridControl.DetalleColumnas.Select("columna = '" & strNombreColumna & "'", "")
                            Else
                                ComboxColumn.DataSource = dsDatagridControl.DetalleColumnas_Detalle.Select("columna = '" & strNombreColumna & "'", "")
                            End If

                            ' The display and value member names are the same fields for every
                            ' combo column, so both detail tables must expose them.
                            ComboxColumn.DisplayMember = strCmbDisplayMember
                            ComboxColumn.ValueMember = strCmbValueMember
                            ' Combo cells start without a drop-down button;
                            ' DataGridInicializarEdicion adds the button only to columns that
                            ' become editable.
                            ComboxColumn.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                            ComboxColumn.ValueType = Type.GetType(rowColumnas.tipodato)
                            ComboxColumn.ReadOnly = rowColumnas.sololectura
                            ComboxColumn.ColumnaVisible = rowColumnas.visible
                            ComboxColumn.ColumnaPermiteNulos = rowColumnas.permitenulos
                            ComboxColumn.ColumnaSoloLectura = rowColumnas.sololectura
                            ComboxColumn.ColumnaTipoControl = rowColumnas.tipocontrol
                            ComboxColumn.ColumnaTipoDeLettra = rowColumnas.tipoletra
                            ComboxColumn.ColumnaValorDeSecuencia = rowColumnas.valordesecuencia
                            ComboxColumn.ColumnaPermiteModificarEnEdicion = rowColumnas.PermiteModificarEnEdicion
                            ComboxColumn.ColumnaEditarConDobleClic = rowColumnas.EditarConDobleClic
                            ComboxColumn.ColummnaFechaDelSistema = rowColumnas.FechaDelSistema
                            If ComboxColumn.ReadOnly Then
                                ComboxColumn.ToolTipText = strCampoSoloLectura
                            End If

                            If rowColumnas.VisibleVerColumnasChecked = TorreVo.Controls.BRIVIVIABoolean.Null Then
                                ComboxColumn.Visible = rowColumnas.visible
                            Else
                                If rowColumnas.VisibleVerColumnasChecked = TorreVo.Controls.BRIVIVIABoolean.Verdadero Then
                                    ComboxColumn.Visible = True
                                Else
                                    ComboxColumn.Visible = False
                                End If
                            End If

                            dtgControl.Columns.Add(ComboxColumn)
                        Case TorreVo.Controls.TipoCampoDataGridView.CheckBox  ' CheckBox
                            Dim checkBoxColumn As New BRIVIVIADataGridViewCheckBoxColumn

                            checkBoxColumn.Name = strNombreColumna
                            checkBoxColumn.DataPropertyName = strNombreColumna
                            checkBoxColumn.HeaderText = rowColumnas.titulo
                            checkBoxColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                            checkBoxColumn.ValueType = Type.GetType(rowColumnas.tipodato)
                            checkBoxColumn.ValueType = Type.GetType(rowColumnas.tipodato)
                            checkBoxColumn.ReadOnly = rowColumnas.sololectura
                            checkBoxColumn.ColumnaVisible = rowColumnas.visible
                            checkBoxColumn.ColumnaPermiteNulos = rowColumnas.permitenulos
                            checkBoxColumn.ColumnaSoloLectura = rowColumnas.sololectura
                            checkBoxColumn.ColumnaTipoControl = rowColumnas.tipocontrol
                            checkBoxColumn.ColumnaTipoDeLettra = rowColumnas.tipoletra
                            checkBoxColumn.ColumnaValorDeSecuencia = rowColumnas.valordesecuencia
                            checkBoxColumn.ColumnaPermiteModificarEnEdicion = rowColumnas.PermiteModificarEnEdicion
                            checkBoxColumn.ColumnaEditarConDobleClic = rowColumnas.EditarConDobleClic
                            checkBoxColumn.ColummnaFechaDelSistema = rowColumnas.FechaDelSistema
                            If checkBoxColumn.ReadOnly Then
                                checkBoxColumn.ToolTipText = strCampoSoloLectura
                            End If

                            If rowColumnas.VisibleVerColumnasChecked = TorreVo.Controls.BRIVIVIABoolean.Null Then
                                checkBoxColumn.Visible = rowColumnas.visible
                            Else
                                If rowColumnas.VisibleVerColumnasChecked = TorreVo.Controls.BRIVIVIABoolean.Verdadero Then
                                    checkBoxColumn.Visible = True
                                Else
                                    checkBoxColumn.Visible = False
                                End If
                            End If

                            dtgControl.Columns.Add(checkBoxColumn)
                        Case TorreVo.Controls.TipoCampoDataGridView.Porcentaje ' Percentage
                            ' Built like the text box column, but its cells are centered.
                            Dim percentageColumn As New BRIVIVIADataGridViewPercentageColumn

                            percentageColumn.Name = strNombreColumna
                            percentageColumn.DataPropertyName = strNombreColumna
                            percentageColumn.HeaderText = rowColumnas.titulo
                            percentageColumn.SortMode = DataGridViewColumnSortMode.NotSortable
                            percentageColumn.ValueType = Type.GetType(rowColumnas.tipodato)
                            percentageColumn.ValueType = Type.GetType(rowColumnas.tipodato)
                            percentageColumn.ReadOnly = rowColumnas.sololectura
                            percentageColumn.ColumnaVisible = rowColumnas.visible
                            percentageColumn.ColumnaPermiteNulos = rowColumnas.permitenulos
                            percentageColumn.ColumnaSoloLectura = rowColumnas.sololectura
                            percentageColumn.ColumnaTipoControl = rowColumnas.tipocontrol
                            percentageColumn.ColumnaTipoDeLettra = rowColumnas.tipoletra
                            percentageColumn.ColumnaValorDeSecuencia = rowColumnas.valordesecuencia
                            percentageColumn.ColumnaPermiteModificarEnEdicion = rowColumnas.PermiteModificarEnEdicion
                            percentageColumn.ColumnaEditarConDobleClic = rowColumnas.EditarConDobleClic
                            percentageColumn.ColummnaFechaDelSistema = rowColumnas.FechaDelSistema
                            percentageColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

                            If percentageColumn.ReadOnly Then
                                percentageColumn.ToolTipText = strCampoSoloLectura
                            End If

                            If rowColumnas.VisibleVerColumnasChecked = TorreVo.Controls.BRIVIVIABoolean.Null Then
                                percentageColumn.Visible = rowColumnas.visible
                            Else
                                If rowColumnas.VisibleVerColumnasChecked = TorreVo.Controls.BRIVIVIABoolean.Verdadero Then
                                    percentageColumn.Visible = True
                                Else
                                    percentageColumn.Visible = False
                                End If
                            End If

                            dtgControl.Columns.Add(percentageColumn)
                    End Select
                    ' The column is tagged by name. No column is added when tipocontrol is not 1,
                    ' 2, 3 or 7.
                    If dtgControl.Columns.Contains(strNombreColumna) Then
                        dtgControl.Columns(strNombreColumna).Tag = TorreVo.Controls.BRIVIVIATipoEventoEnColumna.Null
                    End If
                Next
                ' Multi-select and row resizing are set once, after all columns exist.
                dtgControl.MultiSelect = Me._SeleccionMultiple
                dtgControl.AllowUserToResizeRows = Me._PermiteCambiarTamanoFila
                ' InitializeColumns sizes and colors the new columns first;
                ' DataGridSoloLectura(True) then locks every row and, through its default
                ' argument, reopens the columns that are not edited by double-click.
                InitializeColumns()
                DataGridSoloLectura(True)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SeleccionarItemComboBox(sender As Object, e As EventArgs)
        Try
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Sets each column's width, hides the columns the definition marks not visible, and paints
    ''' cells by the read-only flag in their definition. On a grid with no rows, only the width and
    ''' hiding steps have any effect.
    ''' </summary>
    Private Sub InitializeColumns()
        Try
            If dtgControl.Columns.Count > 0 Then
                For Each rowColumnas As DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
                    AjustarAnchoColumnas(rowColumnas.nombre)
                    ' The definition's visible = False hides the column here, even if the
                    ' column-picker state shown it when the column was created.
                    If Not rowColumnas.visible Then
                        dtgControl.Columns(rowColumnas.nombre).Visible = False
                    End If
                Next

                ' A filter made of a bare Boolean column name selects the definitions whose
                ' sololectura is True.
                Dim _drs() As DataRow = dsDatagridControl.Columnas.Select("sololectura")

                For iRow As Integer = 0 To _drs.Length - 1
                    Dim rowColumnas As DatagridControlDataSet.ColumnasRow = DirectCast(_drs(iRow), DatagridControlDataSet.ColumnasRow)
                    'Columnas soloLectura
                    For Each _rowGrilla As DataGridViewRow In dtgControl.Rows
                        ' Cells are painted row by row, so rows added later do not get this color
                        ' from this pass.
                        _rowGrilla.Cells(rowColumnas.nombre).Style.BackColor = _ColorGrillaSoloLectura
                        If rowColumnas.tipocontrol = TorreVo.Controls.TipoCampoDataGridView.ComboBox Then 'COMBOX
                            ' Read-only combo cells lose their drop-down button so they look like
                            ' plain text.
                            DirectCast(_rowGrilla.Cells(rowColumnas.nombre), DataGridViewComboBoxCell).DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                        End If
                    Next
                Next

                'Columnas Seleccionadas para EDICIÓN
                Dim _drs1() As DataRow = dsDatagridControl.Columnas.Select("sololectura = false")

                ' Editable columns, with sololectura = false, get the edit color in every existing
                ' row.
                For iRow As Integer = 0 To _drs1.Length - 1
                    Dim rowColumnas As DatagridControlDataSet.ColumnasRow = DirectCast(_drs1(iRow), DatagridControlDataSet.ColumnasRow)
                    For Each _rowGrilla As DataGridViewRow In dtgControl.Rows
                        _rowGrilla.Cells(rowColumnas.nombre).Style.BackColor = _ColorGrillaEdicion
                    Next
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Sets one column's width from the widest of its header text and its data, or from a manual
    ''' width in its definition. The method does nothing while boolInitialize is True.
    ''' </summary>
    Private Sub AjustarAnchoColumnas(strNombreColumna As String)
        Try
            ' _BRIVIVIABackgroundWorkerDataTableRunWorkerCompleted clears boolInitialize to force
            ' this sizing after data arrives.
            If boolInitialize = False Then
                Dim intLongColumnaDatos As Integer
                Dim intPixelesPorCaracter As Integer = 8
                Try
                    ' Compute returns the largest value of the column in Datos, not the longest
                    ' one; for text that is the alphabetically greatest value, whose string length
                    ' is used. A DBNull result converts to an empty string, so the length is 0.
                    intLongColumnaDatos = dsDatagridControl.Datos.Compute("max(" & strNombreColumna & ")", "").ToString.Length

                    ' Width is characters times 8 plus 25 pixels. For example, a header of 7
                    ' characters and a largest value of 13 characters gives 13 * 8 + 25 = 129.
                    If intLongColumnaDatos <= dtgControl.Columns(strNombreColumna).HeaderText.Length Then
                        dtgControl.Columns(strNombreColumna).Width = (dtgControl.Columns(strNombreColumna).HeaderText.Length * intPixelesPorCaracter) + 25
                    Else
                        dtgControl.Columns(strNombreColumna).Width = (intLongColumnaDatos * intPixelesPorCaracter) + 25
                    End If
                Catch ex As Exception
                    ' If Compute fails, for example when Datos has no such column, the width falls
                    ' back to a fixed 165 pixels.
                    dtgControl.Columns(strNombreColumna).Width = 165
                End Try

                ' Reads the definition again to check whether the width is automatic or manual.
                drs = dsDatagridControl.Columnas.Select("nombre = '" & strNombreColumna & "'")
                If drs.Length > 0 Then
                    ' Automatic combo columns get 75 extra pixels on top of the computed width; a
                    ' manual width replaces the computed one for any column type.
                    If CBool(drs(0).Item("AnchoColumnaAutomatico")) Then
                        If DirectCast(drs(0), TorreVo.DatagridControlDataSet.ColumnasRow).tipocontrol = TorreVo.Controls.TipoCampoDataGridView.ComboBox Then
                            dtgControl.Columns(strNombreColumna).Width = dtgControl.Columns(strNombreColumna).Width + 75
                        End If
                    Else
                        dtgControl.Columns(strNombreColumna).Width = drs(0).Item("AnchoColumnaManual")
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Resizes every defined column by name, in the order of the Columnas table.
    ''' </summary>
    Private Sub AjustarAnchoColumnas()
        Try
            For i As Integer = 0 To dsDatagridControl.Columnas.Count - 1
                AjustarAnchoColumnas(dsDatagridControl.Columnas(i).nombre)
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Locks (True) or unlocks (False) every row and repaints every cell. Unless
    ''' boolAplicarATodasLasColumnas is True, DataGridInicializarEdicion then reopens the columns
    ''' not edited by double-click, so passing True keeps the whole grid in the requested state.
    ''' </summary>
    Public Sub DataGridSoloLectura(boolSoloLectura As Boolean, Optional boolAplicarATodasLasColumnas As Boolean = False)
        Try
            ' Nothing happens, not even the edit-mode pass, when the grid has no columns or no
            ' rows.
            If dtgControl.Columns.Count > 0 And dtgControl.Rows.Count > 0 Then
                If boolSoloLectura Then
                    For Each _dtgColumn As DataGridViewColumn In dtgControl.Columns
                        ' For combo columns, the loop also removes the drop-down button from each
                        ' cell so locked combos show only their text.
                        If dtgControl.Item(_dtgColumn).ColumnaTipoControl = TorreVo.Controls.TipoCampoDataGridView.ComboBox Then
                            For Each dr1 As DataGridViewRow In dtgControl.Rows
                                dr1.ReadOnly = True
                                dr1.Cells(_dtgColumn.Name).Style.BackColor = _ColorGrillaSoloLectura
                                DirectCast(dr1.Cells(_dtgColumn.Name), DataGridViewComboBoxCell).DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                            Next
                        Else
                            For Each dr1 As DataGridViewRow In dtgControl.Rows
                                dr1.ReadOnly = True
                                dr1.Cells(_dtgColumn.Name).Style.BackColor = _ColorGrillaSoloLectura
                            Next
                        End If
                    Next
                Else
                    For Each _dtgColumn As DataGridViewColumn In dtgControl.Columns
                        ' Writes the shared strNombreColumna field; later code that reads it sees
                        ' the last column of the grid.
                        strNombreColumna = _dtgColumn.Name
                        For Each dr1 As DataGridViewRow In dtgControl.Rows
                            dr1.ReadOnly = False
                            dr1.Cells(_dtgColumn.Name).Style.BackColor = _ColorGrillaEdicion
                        Next
                    Next
                End If

                ' With the default False, the edit-mode pass always follows, whether rows were
                ' just locked or unlocked.
                If boolAplicarATodasLasColumnas = False Then
                    DataGridInicializarEdicion()
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns True as soon as any column definition asks for double-click editing; an empty
    ''' Columnas table gives False.
    ''' </summary>
    Public Function PermiteEditarConDobleClic() As Boolean
        Try
            For i As Integer = 0 To dsDatagridControl.Columnas.Count - 1
                If dsDatagridControl.Columnas(i).EditarConDobleClic = True Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
        Return False
    End Function

    '**************************************************************************************
    '                  INICIALIZAR LOS CONTROLES DE EDICIÓN 
    '**************************************************************************************
    Public Sub DataGridInicializarEdicion()
        ' Clears the read-only flag on each cell, paints it with the edit color, and shows the
        ' combo drop-down button for every column not edited by double-click. Columns edited by
        ' double-click keep their current state.
        Try
            Dim nomColumna As String = String.Empty

            For Each _dtgColumn As DataGridViewColumn In dtgControl.Columns
                nomColumna = _dtgColumn.Name
                ' The column flag comes from the inner grid's per-column lookup, which reflects
                ' the value copied from ColumnaEditarConDobleClic when the column was built.
                If dtgControl.Item(_dtgColumn).ColumnaEditarConDobleClic = False Then
                    For Each dr1 As DataGridViewRow In dtgControl.Rows
                        dr1.Cells(nomColumna).ReadOnly = False
                        dr1.Cells(_dtgColumn.Name).Style.BackColor = _ColorGrillaEdicion
                        If dtgControl.Item(_dtgColumn).ColumnaTipoControl = TorreVo.Controls.TipoCampoDataGridView.ComboBox Then
                            ' Combo cells need the DropDownButton style back because the read-only
                            ' passes set it to Nothing.
                            DirectCast(dr1.Cells(nomColumna), DataGridViewComboBoxCell).DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                        End If
                    Next
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnOrdenamiento_Click(sender As Object, e As EventArgs) Handles btnOrdenamiento.Click
        Try
            Ordenamiento()
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the sort dialog on the same dataset; after OK, the control keeps the sort expression
    ''' and its display text and asks the host to reload the data.
    ''' </summary>
    Private Sub Ordenamiento()
        Try
            Dim dlgOrdenamiento As New BRIVIVIADatagridControlOrdenamientoDialog(dsDatagridControl, Me)
            ' On Cancel the previous sort and label stay unchanged and no reload is requested.
            If dlgOrdenamiento.ShowDialog() = Windows.Forms.DialogResult.OK Then
                _strOrdenamiento = dlgOrdenamiento.Ordenamiento
                _strOrdenamientoMostrar = dlgOrdenamiento.OrdenamientoMostrar
                lblOrdenamiento.Text = _strOrdenamientoMostrar
                ' The sort is not applied here; the handler of BRIVIVIAConsultarDatos is expected
                ' to query using the stored expression.
                _ConsultarDatos(Me)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' These wrappers raise the control's events, so callers inside the class do not use RaiseEvent
    ''' directly.
    ''' </summary>
    Private Sub _ConsultarDatos(control As BRIVIVIADatagridControl)
        RaiseEvent BRIVIVIAConsultarDatos(control)
    End Sub

    Private Sub _EliminarFila(Row As DataRow, CurrentCell As DataGridViewCell)
        RaiseEvent BRIVIVIAEliminarFila(Row, CurrentCell)
    End Sub

    Private Sub btnVer_Click(sender As Object, e As EventArgs) Handles btnVer.Click
        Try
            ' The column and grouping view opens only when grouping is enabled; otherwise the
            ' button does nothing.
            If _HabilitarAgrupacion Then
                LoadVerColumnasAgrupamiento()
            End If
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    '*******************************************************************************************
    '              BOTÓN ELIMINAR (PARA ELIMINAR UNA FILA DEL DATAGRID)
    '*******************************************************************************************
    Private Sub btnEliminar_Click(sender As Object, e As EventArgs) Handles btnEliminar.Click
        Try
            ' ESTABLECER LA FILA ACTUAL
            If dtgControl.CurrentCell IsNot Nothing Then
                ' When the data is grouped, no cell is passed to the delete handler, so it
                ' receives only the current data row.
                If DatosAgrupados() Then
                    _EliminarFila(BRIVIVIACurrentRow(), Nothing)
                Else
                    _EliminarFila(BRIVIVIACurrentRow(), dtgControl.CurrentCell)
                End If

                ' Totals are recomputed after the host's delete handler has run.
                ActualizarTotales()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    '*******************************************************************************************
    '                       BOTÓN AGREGAR (PARA ADICIONAR FILAS DEL DATAGRID)
    '*******************************************************************************************
    Private Sub btnAgregar_Click(sender As Object, e As EventArgs) Handles btnAgregar.Click
        Try
            Try
                ' ESTABLECER FOCO
                Button1.Focus()
                ' Both the host's add handler and AgregarRegistro are skipped when the grid
                ' reports CancelarCambios.
                If dtgControl.CancelarCambios = False Then
                    RaiseEvent BRIVIVIAAgregarClick(sender, e)
                    AgregarRegistro()
                    ' BRIVIVIAAgregarClick is raised before the row is created and
                    ' BRIVIVIAFilaAdicionada after it, with FilaActual, so handlers can prepare
                    ' the add and then fill the new row.
                    RaiseEvent BRIVIVIAFilaAdicionada(FilaActual, e)
                End If
            Catch ex As Exception
                BRIVIVIAUtilidades.ShowError(ex.Message)
            End Try
        Finally
            ' EVITAR QUE EL BOTÓN "CANCELAR_CAMBIOS" SE ACTIVE
            dtgControl.AgregandoFilaNueva = False
            ' The Finally block resets AgregandoFilaNueva and refreshes totals, whether the add
            ' ran, was skipped or failed.
            ActualizarTotales()
        End Try
    End Sub
    Private Sub _AbrirFormularioDeEdicion(Row As DataRow, CurrentCell As DataGridViewCell)
        RaiseEvent BRIVIVIAAbrirFormularioDeEdicion(Row, CurrentCell)
    End Sub
    Private Sub _AbrirFormularioDeAdicion()
        RaiseEvent BRIVIVIAAbrirFormularioDeAdicion()
    End Sub

    Private Sub _CeldaModificada(Row As DataRow, sender As Object, e As DataGridViewCellEventArgs, RowState As DataRowState, NombreColumna As String,
                                 TipoAccesoDatos As TipoDeAccesoADatos, ByRef CeldaConError As Boolean, ByRef MensajeError As String)
        ' Cell, row and validation events are not raised while changes are being confirmed.
        If _boolConfimandoCambios = False Then
            ' CeldaConError and MensajeError are ByRef, so values set by a handler come back to
            ' the caller through this event.
            RaiseEvent BRIVIVIACeldaModificada(Row, sender, e, RowState, NombreColumna, TipoAccesoDatos, CeldaConError, MensajeError)
        End If
    End Sub
    Private Sub _FilaModificada(Row As Object, sender As Object, e As DataGridViewCellEventArgs)
        If _boolConfimandoCambios = False Then
            RaiseEvent BRIVIVIAFilaModificada(Row, sender, e)
            ' After the handlers run, AcceptChanges marks the underlying row Unchanged, so later
            ' RowState checks only see edits made after this point. Row must be a DataRowView, or
            ' the cast throws.
            DirectCast(Row, DataRowView).Row.AcceptChanges()
        End If
    End Sub
    Private Sub _ValidarCelda(Row As Object, sender As Object, e As DataGridViewCellValidatingEventArgs)
        If _boolConfimandoCambios = False Then
            RaiseEvent BRIVIVIAValidarCelda(Row, sender, e)
        End If
    End Sub
    Private Sub _ValidarFila(Row As Object, sender As Object, e As DataGridViewCellCancelEventArgs)
        If _boolConfimandoCambios = False Then
            RaiseEvent BRIVIVIAValidarFila(Row, sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Relays the background load's completion, then recomputes all column widths against the
    ''' loaded data.
    ''' </summary>
    Private Sub _BRIVIVIABackgroundWorkerDataTableRunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
        ' The host's handler runs before the widths are recomputed.
        RaiseEvent BRIVIVIABackgroundWorkerRunWorkerCompleted(sender, e)
        Try
            Dim boolInitializeLocal As Boolean = boolInitialize
            Try
                ' boolInitialize is cleared only for this pass, because AjustarAnchoColumnas does
                ' nothing while it is True.
                boolInitialize = False
                For Each rowColumnas As DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
                    AjustarAnchoColumnas(rowColumnas.nombre)
                Next
            Catch ex As Exception
                Throw ex
            Finally
                ' The previous flag value is restored even if a width calculation throws; that
                ' error then reaches the outer handler and is shown to the user.
                boolInitialize = boolInitializeLocal
            End Try
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

End Class
