' Builds and drives a configurable grid: each row of dsDatagridControl.Columnas says which custom
' column type (text, combo, checkbox or percentage) to create and carries its flags, and LoadDatos
' fills dsDatagridControl.Datos from a caller's DataTable, normalising values before binding.
' InitializeColumns then sizes each column through AjustarAnchoColumnas, colours every cell by its
' column's read-only flag and hides columns marked invisible. DataGridSoloLectura and
' DataGridInicializarEdicion switch rows and cells between locked and editable. Button handlers
' and small forwarders raise events so the host form does the actual work; cell and row change or
' validation events are held back while _boolConfimandoCambios is set.
Imports System.Data
Imports System.Data.OleDb
Imports TorreVo.SharedFormsBRIVIVIATreeView
Imports TorreVo.SharedFormsExportarDatos
Imports TorreVo.BRIVIVIAUtilidades
Imports TorreVo.BRIVIVIAUtilidadesGraficos
Imports TorreVo.Licensing
Imports TorreVo.Controls

Partial Public Class BRIVIVIADatagridControlGroup
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Loads rows into the shared Datos table and binds them. The caller's DataTable is changed in
    ''' place, since its column names are rewritten. In automatic mode every source column is first
    ''' registered as a text-box column with fixed defaults (width 100, sortable by default, its
    ''' type taken from GetTypeFiled). Configured checkbox and null values are then normalised, and
    ''' the rows are marked unchanged before columns are initialised.
    ''' </summary>
    Public Sub LoadDatos(ByVal DataTable As DataTable)
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Renaming must come before registration and Merge: "Fecha Alta" becomes "Fecha_Alta",
            ' and that is the name used for the configured column.
            For i As Integer = 0 To DataTable.Columns.Count - 1
                DataTable.Columns(i).ColumnName = DataTable.Columns(i).ColumnName.ToString.Replace(" ", "_")
            Next
            'Agregando columnas de forma automatica
            If _TipoAdicionColumnas = TipoAdicionColumnas.Automatico Then
                For Each element As DataColumn In DataTable.Columns
                    ' The column's own name is passed as both its name and its title, so automatic
                    ' columns show the underscored source name as their header.
                    AgregarColumnas(element.ColumnName, element.ColumnName, _EditarConDobleClic, GetTypeFiled(element.DataType), TipoCampoDataGridView.TextBox, False, True, True, TipoOrden.PorDefecto, True, True, 100, TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, BRIVIVIABoolean.Null, "", False)
                Next
            End If
            ' Clearing first means Merge only appends the caller's rows; preserveChanges applies
            ' only to rows matched by primary key, and none remain after the clear.
            dsDatagridControl.Datos.Clear()
            ' MissingSchemaAction.Ignore copies only source columns whose names already exist in
            ' Datos; any other source column is silently dropped.
            dsDatagridControl.Datos.Merge(DataTable, True, MissingSchemaAction.Ignore)

            ' Each configured column is handled one of two ways. For a homologated checkbox, the
            ' stored text is turned into a Boolean. For any other column, null cells are filled
            ' with a default for the column's type.
            For Each ElementoColumna As DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
                drs = dsDatagridControl.Columnas.Select("nombre = '" & ElementoColumna.nombre & "'", "")
                If drs.Length > 0 Then
                    If CType(drs(0)!checkboxvalorhomologado, Boolean) Then
                        For Each ElementoDatos As DataRow In dsDatagridControl.Datos
                            ' Only the configured true-value is trimmed, not the cell. With a
                            ' true-value of "S", a cell holding "S" becomes True, while "N", "S "
                            ' or null all become False.
                            If Not ElementoDatos.IsNull(ElementoColumna.nombre) AndAlso ElementoDatos.Item(ElementoColumna.nombre) = drs(0)!CheckBoxValorHomologadoVerdadero.ToString.Trim Then
                                ElementoDatos.Item(ElementoColumna.nombre) = True
                            Else
                                ElementoDatos.Item(ElementoColumna.nombre) = False
                            End If
                        Next
                    Else
                        For Each ElementoDatos As DataRow In dsDatagridControl.Datos
                            If ElementoDatos.IsNull(ElementoColumna.nombre) Then
                                ' tipodato holds a type name string; Type.GetType resolves it and
                                ' TipoDeDato maps it to a category. Types outside the four cases
                                ' keep their nulls.
                                Select Case TipoDeDato(System.Type.GetType(dsDatagridControl.Columnas.Select("nombre = '" & ElementoColumna.nombre & "'")(0)!tipodato))
                                    Case TipoDato.Entero
                                        ElementoDatos.Item(ElementoColumna.nombre) = 0
                                    Case TipoDato.Caracter
                                        ElementoDatos.Item(ElementoColumna.nombre) = ""
                                    Case TipoDato.Fecha
                                        ' The date default is given as text and is left to the
                                        ' column's own conversion.
                                        ElementoDatos.Item(ElementoColumna.nombre) = "01/01/0001"
                                    Case TipoDato.Booleano
                                        ' Null booleans in a non-homologated column default to
                                        ' True, not False.
                                        ElementoDatos.Item(ElementoColumna.nombre) = True
                                End Select
                            End If

                        Next
                    End If
                End If
            Next
            ' After this every merged and normalised row is Unchanged, so later RowState values
            ' show only edits made by the user.
            dsDatagridControl.Datos.AcceptChanges()
            InitializeColumns()

            DataGridView1.DataSource = dsDatagridControl.Datos

        Catch ex As Exception
            Throw ex
        Finally
            ' The cursor is restored even when the exception above is rethrown.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Creates one grid column for each Columnas row, choosing the class from tipocontrol; a
    ''' tipocontrol outside the four handled values adds no column. Each column binds by
    ''' DataPropertyName to the Datos column of the same name and copies the configuration flags
    ''' into its Columna* properties. InitializeColumns, DataGridSoloLectura and
    ''' DataGridInicializarEdicion read these back through dtgControl(...).
    ''' </summary>
    Private Sub LoadDataGridControl()
        Try

            Dim strNombreColumnaEjecucion As String = String.Empty

            dtgControl.SelectionMode = _TipoSeleccion
            dtgControl.ColorGrillaEdicion = Me.BRIVIVIAColorGrillaEdicion
            dtgControl.ColorGrillaSoloLectura = Me.BRIVIVIAColorGrillaSoloLectura

            dtgControl.BRIVIVIAModoDeAccesoADatos = Me.BRIVIVIAModoDeAccesoADatos

            For i As Integer = 0 To dsDatagridControl.Columnas.Count - 1

                strNombreColumnaEjecucion = dsDatagridControl.Columnas.Item(i).nombre
                ' strNombreColumna is a class-level field; InitializeColumns and the combo filter
                ' below read it, so it must hold the current column's name during each pass.
                strNombreColumna = strNombreColumnaEjecucion
                Select Case dsDatagridControl.Columnas(i).tipocontrol
                    Case TipoCampoDataGridView.TextBox

                        Dim oColumnaDeTexto As New BRIVIVIADataGridViewTextBoxColumn

                        oColumnaDeTexto.Name = strNombreColumna
                        oColumnaDeTexto.DataPropertyName = strNombreColumna
                        oColumnaDeTexto.HeaderText = dsDatagridControl.Columnas.Item(i).titulo
                        oColumnaDeTexto.SortMode = DataGridViewColumnSortMode.NotSortable

                        ' Type.GetType returns Nothing for a name it cannot resolve, and the
                        ' column then has no fixed value type.
                        oColumnaDeTexto.ValueType = System.Type.GetType(dsDatagridControl.Columnas(i).tipodato)

                        oColumnaDeTexto.ValueType = System.Type.GetType(dsDatagridControl.Columnas(i).tipodato)
                        oColumnaDeTexto.ReadOnly = dsDatagridControl.Columnas(i).sololectura
                        oColumnaDeTexto.MaxInputLength = dsDatagridControl.Columnas(i).maxlength

                        oColumnaDeTexto.ColumnaVisible = dsDatagridControl.Columnas(i).visible
                        oColumnaDeTexto.ColumnaPermiteNulos = dsDatagridControl.Columnas(i).permitenulos
                        oColumnaDeTexto.ColumnaSoloLectura = dsDatagridControl.Columnas(i).sololectura
                        oColumnaDeTexto.ColumnaTipoControl = dsDatagridControl.Columnas(i).tipocontrol
                        oColumnaDeTexto.ColumnaTipoDeLettra = dsDatagridControl.Columnas(i).tipoletra
                        oColumnaDeTexto.ColumnaValorDeSecuencia = dsDatagridControl.Columnas(i).valordesecuencia
                        oColumnaDeTexto.ColumnaPermiteModificarEnEdicion = dsDatagridControl.Columnas(i).PermiteModificarEnEdicion
                        oColumnaDeTexto.ColumnaEditarConDobleClic = dsDatagridControl.Columnas(i).EditarConDobleClic

                        If oColumnaDeTexto.ReadOnly Then
                            ' Read-only columns show the shared strCampoSoloLectura text as their
                            ' tooltip.
                            oColumnaDeTexto.ToolTipText = strCampoSoloLectura
                        End If
                        oColumnaDeTexto.Visible = dsDatagridControl.Columnas(i).visible
                        ' A format is applied only when one is configured; otherwise the column
                        ' keeps the default cell style.
                        If Not String.IsNullOrEmpty(dsDatagridControl.Columnas(i).Formato) Then
                            oColumnaDeTexto.DefaultCellStyle.Format = dsDatagridControl.Columnas(i).Formato
                        End If
                        ' Every created column is frozen, so none of them move when the user
                        ' scrolls horizontally.
                        oColumnaDeTexto.Frozen = True
                        dtgControl.Columns.Add(oColumnaDeTexto)

                    Case TipoCampoDataGridView.ComboBox

                        Dim oColumnaDeComboBox As New BRIVIVIADataGridViewComboBoxColumn

                        oColumnaDeComboBox.Name = strNombreColumna
                        oColumnaDeComboBox.DataPropertyName = strNombreColumna
                        oColumnaDeComboBox.HeaderText = dsDatagridControl.Columnas.Item(i).titulo
                        oColumnaDeComboBox.SortMode = DataGridViewColumnSortMode.NotSortable

                        oColumnaDeComboBox.ValueType = System.Type.GetType(dsDatagridControl.Columnas(i).tipodato)

                        ' The combo's items are the DetalleColumnas rows whose columna equals this
                        ' column's name, passed as a DataRow array. strCmbDisplayMember and
                        ' strCmbValueMember name the fields shown to the user and stored in the
                        ' cell.
                        oColumnaDeComboBox.DataSource = dsDatagridControl.DetalleColumnas.Select("columna = '" & strNombreColumna & "'", "")
                        oColumnaDeComboBox.DisplayMember = strCmbDisplayMember
                        oColumnaDeComboBox.ValueMember = strCmbValueMember

                        ' Combo cells start without a drop-down button; DataGridInicializarEdicion
                        ' sets DropDownButton on the cells it unlocks.
                        oColumnaDeComboBox.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                        oColumnaDeComboBox.ValueType = System.Type.GetType(dsDatagridControl.Columnas(i).tipodato)

                        oColumnaDeComboBox.ReadOnly = dsDatagridControl.Columnas(i).sololectura
                        oColumnaDeComboBox.ColumnaVisible = dsDatagridControl.Columnas(i).visible
                        oColumnaDeComboBox.ColumnaPermiteNulos = dsDatagridControl.Columnas(i).permitenulos
                        oColumnaDeComboBox.ColumnaSoloLectura = dsDatagridControl.Columnas(i).sololectura
                        oColumnaDeComboBox.ColumnaTipoControl = dsDatagridControl.Columnas(i).tipocontrol
                        oColumnaDeComboBox.ColumnaTipoDeLettra = dsDatagridControl.Columnas(i).tipoletra
                        oColumnaDeComboBox.ColumnaValorDeSecuencia = dsDatagridControl.Columnas(i).valordesecuencia
                        oColumnaDeComboBox.ColumnaPermiteModificarEnEdicion = dsDatagridControl.Columnas(i).PermiteModificarEnEdicion
                        oColumnaDeComboBox.ColumnaEditarConDobleClic = dsDatagridControl.Columnas(i).EditarConDobleClic

                        If oColumnaDeComboBox.ReadOnly Then
                            oColumnaDeComboBox.ToolTipText = strCampoSoloLectura
                        End If
                        oColumnaDeComboBox.Visible = dsDatagridControl.Columnas(i).visible
                        oColumnaDeComboBox.Frozen = True

                        dtgControl.Columns.Add(oColumnaDeComboBox)

                    ' Checkbox columns take the same flags as text columns but have no max length,
                    ' format or item list.
                    Case TipoCampoDataGridView.CheckBox

                        Dim oColumnaDeCheckBox As New BRIVIVIADataGridViewCheckBoxColumn

                        oColumnaDeCheckBox.Name = strNombreColumna
                        oColumnaDeCheckBox.DataPropertyName = strNombreColumna
                        oColumnaDeCheckBox.HeaderText = dsDatagridControl.Columnas.Item(i).titulo
                        oColumnaDeCheckBox.SortMode = DataGridViewColumnSortMode.NotSortable

                        oColumnaDeCheckBox.ValueType = System.Type.GetType(dsDatagridControl.Columnas(i).tipodato)

                        oColumnaDeCheckBox.ValueType = System.Type.GetType(dsDatagridControl.Columnas(i).tipodato)
                        oColumnaDeCheckBox.ReadOnly = dsDatagridControl.Columnas(i).sololectura

                        oColumnaDeCheckBox.ColumnaVisible = dsDatagridControl.Columnas(i).visible
                        oColumnaDeCheckBox.ColumnaPermiteNulos = dsDatagridControl.Columnas(i).permitenulos
                        oColumnaDeCheckBox.ColumnaSoloLectura = dsDatagridControl.Columnas(i).sololectura
                        oColumnaDeCheckBox.ColumnaTipoControl = dsDatagridControl.Columnas(i).tipocontrol
                        oColumnaDeCheckBox.ColumnaTipoDeLettra = dsDatagridControl.Columnas(i).tipoletra
                        oColumnaDeCheckBox.ColumnaValorDeSecuencia = dsDatagridControl.Columnas(i).valordesecuencia
                        oColumnaDeCheckBox.ColumnaPermiteModificarEnEdicion = dsDatagridControl.Columnas(i).PermiteModificarEnEdicion
                        oColumnaDeCheckBox.ColumnaEditarConDobleClic = dsDatagridControl.Columnas(i).EditarConDobleClic

                        If oColumnaDeCheckBox.ReadOnly Then
                            oColumnaDeCheckBox.ToolTipText = strCampoSoloLectura
                        End If
                        oColumnaDeCheckBox.Visible = dsDatagridControl.Columnas(i).visible
                        oColumnaDeCheckBox.Frozen = True
                        dtgControl.Columns.Add(oColumnaDeCheckBox)

                    ' Percentage columns use the same flag set as checkboxes; no format string is
                    ' applied to them.
                    Case TipoCampoDataGridView.Porcentaje
                        Dim oColumnaPercent As New BRIVIVIADataGridViewPercentageColumn
                        oColumnaPercent.Name = strNombreColumna
                        oColumnaPercent.DataPropertyName = strNombreColumna
                        oColumnaPercent.HeaderText = dsDatagridControl.Columnas.Item(i).titulo
                        oColumnaPercent.SortMode = DataGridViewColumnSortMode.NotSortable

                        oColumnaPercent.ValueType = System.Type.GetType(dsDatagridControl.Columnas(i).tipodato)

                        oColumnaPercent.ValueType = System.Type.GetType(dsDatagridControl.Columnas(i).tipodato)
                        oColumnaPercent.ReadOnly = dsDatagridControl.Columnas(i).sololectura

                        oColumnaPercent.ColumnaVisible = dsDatagridControl.Columnas(i).visible
                        oColumnaPercent.ColumnaPermiteNulos = dsDatagridControl.Columnas(i).permitenulos
                        oColumnaPercent.ColumnaSoloLectura = dsDatagridControl.Columnas(i).sololectura
                        oColumnaPercent.ColumnaTipoControl = dsDatagridControl.Columnas(i).tipocontrol
                        oColumnaPercent.ColumnaTipoDeLettra = dsDatagridControl.Columnas(i).tipoletra
                        oColumnaPercent.ColumnaValorDeSecuencia = dsDatagridControl.Columnas(i).valordesecuencia
                        oColumnaPercent.ColumnaPermiteModificarEnEdicion = dsDatagridControl.Columnas(i).PermiteModificarEnEdicion
                        oColumnaPercent.ColumnaEditarConDobleClic = dsDatagridControl.Columnas(i).EditarConDobleClic

                        If oColumnaPercent.ReadOnly Then
                            oColumnaPercent.ToolTipText = strCampoSoloLectura
                        End If
                        oColumnaPercent.Visible = dsDatagridControl.Columnas(i).visible
                        oColumnaPercent.Frozen = True
                        dtgControl.Columns.Add(oColumnaPercent)
                End Select
            Next
            ' Accepts changes on the whole configuration DataSet, not only on Datos.
            dsDatagridControl.AcceptChanges()
            dtgControl.MultiSelect = _SeleccionMultiple
            dtgControl.AllowUserToResizeRows = _PermiteCambiarTamanoFila
            InitializeColumns()
            ' Locks every row, and because the second argument is False,
            ' DataGridInicializarEdicion then reopens the columns that are not edited by
            ' double-click.
            DataGridSoloLectura(True, False)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub SeleccionarItemComboBox(sender As Object, e As EventArgs)
        Try
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does nothing until the grid has columns. For each configured column it adjusts the width,
    ''' then colours that column's cell in every row: read-only columns use _ColorGrillaSoloLectura
    ''' and their combo cells lose the drop-down button, while other columns use
    ''' _ColorGrillaEdicion. Finally it hides the column when its ColumnaVisible flag is False.
    ''' </summary>
    Private Sub InitializeColumns()
        Try
            If dtgControl.Columns.Count > 0 Then
                For i As Integer = 0 To dsDatagridControl.Columnas.Count - 1
                    strNombreColumna = dsDatagridControl.Columnas.Item(i).nombre
                    AjustarAnchoColumnas(strNombreColumna)
                    For Each Itemdtg As DataGridViewRow In dtgControl.Rows
                        If dsDatagridControl.Columnas(i).sololectura Then
                            Itemdtg.Cells(strNombreColumna).Style.BackColor = _ColorGrillaSoloLectura
                            If dtgControl(strNombreColumna).ColumnaTipoControl = TipoCampoDataGridView.ComboBox Then
                                CType(Itemdtg.Cells(strNombreColumna), DataGridViewComboBoxCell).DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                            End If
                        Else
                            Itemdtg.Cells(strNombreColumna).Style.BackColor = _ColorGrillaEdicion
                        End If

                    Next
                    If Not dtgControl(strNombreColumna).ColumnaVisible Then
                        dtgControl.Columns(strNombreColumna).Visible = False
                    End If
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Skipped entirely while boolInitialize is True. The text length of the column's maximum value
    ''' is compared with the header's length, and the larger one times 8 plus 5 gives the width.
    ''' Example: header "Cliente" has 7 characters and max value "Zapata SA" has 9, so the width is
    ''' 9*8+5 = 77. On an empty table Compute returns DBNull, whose text is empty, so the header
    ''' decides.
    ''' </summary>
    Private Sub AjustarAnchoColumnas(strNombreColumna As String)
        If Not boolInitialize Then
            Dim charWidth As Integer = 8

            Try
                Try
                    ' max() takes the greatest value, not the longest one. For numbers it is the
                    ' largest number, and for text it is the last in sort order, which may be
                    ' shorter than other entries.
                    Dim widthColumn = CInt(dsDatagridControl.Datos.Compute("max(" & strNombreColumna & ")", "").ToString.Length.ToString)
                    Dim widthTitle = CInt(dtgControl.Columns(strNombreColumna).HeaderText.Length.ToString)

                    If widthColumn < widthTitle Then
                        dtgControl.Columns(strNombreColumna).Width = CInt(dtgControl.Columns(strNombreColumna).HeaderText.Length.ToString) * charWidth + 5
                    Else
                        dtgControl.Columns(strNombreColumna).Width = CInt(dsDatagridControl.Datos.Compute("max(" & strNombreColumna & ")", "").ToString.Length.ToString) * charWidth + 5
                    End If

                Catch ex As Exception

                    ' Any failure in measuring, such as a column type that max() cannot aggregate,
                    ' falls back to a width of 150.
                    dtgControl.Columns(strNombreColumna).Width = 150
                End Try

                drs = dsDatagridControl.Columnas.Select("nombre = '" & strNombreColumna & "'")
                If drs.Length > 0 Then
                    ' With automatic width, combo columns get 50 extra on top of the measured
                    ' width. With manual width, AnchoColumnaManual replaces whatever was computed
                    ' above.
                    If CBool(drs(0)!AnchoColumnaAutomatico) Then
                        If CType(drs(0), DatagridControlDataSet.ColumnasRow).tipocontrol = TipoCampoDataGridView.ComboBox Then
                            dtgControl.Columns(strNombreColumna).Width += 50
                        End If
                    Else
                        dtgControl.Columns(strNombreColumna).Width = CInt(drs(0)!AnchoColumnaManual)
                    End If
                End If
            Catch ex As Exception
                Throw ex
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Applies the same sizing rules to every configured column, in configuration order.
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
    ''' Sets ReadOnly on every row and recolours every cell. When locking, combo cells also lose
    ''' their drop-down button; when unlocking, only the colour changes here. Unless
    ''' boolAplicarATodasLasColumnas is True, DataGridInicializarEdicion runs afterwards and reopens
    ''' every column not flagged for double-click editing. As a result, only double-click columns
    ''' stay locked and coloured as read-only.
    ''' </summary>
    Public Sub DataGridSoloLectura(ByVal boolSoloLectura As Boolean, ByVal boolAplicarATodasLasColumnas As Boolean)
        Try
            Dim strNombreColumnaEjecucion As String = String.Empty
            For Each Itemdtg As DataGridViewRow In dtgControl.Rows
                Itemdtg.ReadOnly = boolSoloLectura
                For Each element As DataGridViewColumn In dtgControl.Columns
                    strNombreColumnaEjecucion = element.Name
                    If boolSoloLectura Then
                        Itemdtg.Cells(strNombreColumnaEjecucion).Style.BackColor = _ColorGrillaSoloLectura
                        If dtgControl(element).ColumnaTipoControl = TipoCampoDataGridView.ComboBox Then
                            CType(Itemdtg.Cells(strNombreColumnaEjecucion), DataGridViewComboBoxCell).DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                        End If
                    Else
                        Itemdtg.Cells(element.Name).Style.BackColor = _ColorGrillaEdicion
                    End If

                Next
            Next
            If Not boolAplicarATodasLasColumnas Then
                DataGridInicializarEdicion()
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' Returns True at the first configured column flagged EditarConDobleClic, and False when none
    ''' is flagged or there are no columns.
    ''' </summary>
    Public Function PermiteEditarConDobleClic() As Boolean
        Try
            For i As Integer = 0 To dsDatagridControl.Columnas.Count - 1
                If dsDatagridControl.Columnas(i).EditarConDobleClic Then
                    Return True
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
        Return False
    End Function

    ''' <summary>
    ''' For every cell whose column is not edited by double-click, this clears the cell's ReadOnly
    ''' flag, applies the edit colour and restores the combo drop-down button. Cells in double-click
    ''' columns are left as they were.
    ''' </summary>
    Public Sub DataGridInicializarEdicion()
        Try
            Dim strNombreColumnaEjecucion As String = String.Empty
            For Each Itemdtg As DataGridViewRow In dtgControl.Rows
                For Each element As DataGridViewColumn In dtgControl.Columns
                    strNombreColumnaEjecucion = element.Name
                    If Not dtgControl(element).ColumnaEditarConDobleClic Then
                        Itemdtg.Cells(strNombreColumnaEjecucion).ReadOnly = False
                        Itemdtg.Cells(element.Name).Style.BackColor = _ColorGrillaEdicion
                        If dtgControl(element).ColumnaTipoControl = TipoCampoDataGridView.ComboBox Then
                            CType(Itemdtg.Cells(strNombreColumnaEjecucion), DataGridViewComboBoxCell).DisplayStyle = DataGridViewComboBoxDisplayStyle.DropDownButton
                        End If
                    End If

                Next
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub btnOrdenamiento_Click(sender As Object, e As EventArgs)
        Try
            Ordenamiento()
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    Private Sub Ordenamiento()
    End Sub

    Private Sub _ConsultarDatos(dtgControl As BRIVIVIADatagridControlGroup)
        RaiseEvent BRIVIVIAConsultarDatos(dtgControl)
    End Sub

    ''' <summary>
    ''' The row is only reported to the host here; whether and how it is removed is up to the
    ''' BRIVIVIAEliminarFila handler.
    ''' </summary>
    Private Sub _EliminarFila(Row As DataRow, CurrentCell As DataGridViewCell)
        RaiseEvent BRIVIVIAEliminarFila(Row, CurrentCell)
    End Sub

    Private Sub btnVer_Click(sender As Object, e As EventArgs)
        Try

        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Acts only when the grid has a current cell. The bound DataRow comes from the binding
    ''' source's current DataRowView, and totals are recomputed after the host's handler returns.
    ''' Errors are shown to the user rather than rethrown.
    ''' </summary>
    Private Sub btnEliminar_Click(sender As Object, e As EventArgs)
        Try
            If dtgControl.CurrentCell IsNot Nothing Then
                _EliminarFila(CType(bsDatagridControl.Current, DataRowView).Row, dtgControl.CurrentCell)
                ActualizarTotales()
            End If
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    Private Sub btnAgergar_Click(sender As Object, e As EventArgs)
        Try
            ' Focus moves to Button1 before CancelarCambios is checked, so whatever the grid does
            ' on losing focus has already run.
            Button1.Focus()
            If dtgControl.CancelarCambios = False Then
                ' The host is notified before AgregarRegistro adds the row. The Finally block
                ' always clears AgregandoFilaNueva and refreshes totals, even when adding fails or
                ' is skipped.
                RaiseEvent BRIVIVIAAgregarClick(sender, e)
                AgregarRegistro()
            End If

        Catch Ex As Exception
            ShowError(Ex.Message)
        Finally
            dtgControl.AgregandoFilaNueva = False
            ActualizarTotales()
        End Try
    End Sub

    Private Sub _AbrirFormularioDeEdicion(Row As DataRow, CurrentCell As DataGridViewCell)
        RaiseEvent BRIVIVIAAbrirFormularioDeEdicion(Row, CurrentCell)
    End Sub

    Private Sub _AbrirFormularioDeAdicion()
        RaiseEvent BRIVIVIAAbrirFormularioDeAdicion()
    End Sub

    ''' <summary>
    ''' CeldaConError and MensajeError are passed ByRef, so values set by the event handlers flow
    ''' back to the caller of this method.
    ''' </summary>
    Private Sub _CeldaModificada(Row As DataRow, ByVal sender As Object, e As DataGridViewCellEventArgs, RowState As DataRowState, NombreColumna As String, TipoAccesoDatos As TipoDeAccesoADatos, ByRef CeldaConError As Boolean, ByRef MensajeError As String)
        If Not Me._boolConfimandoCambios Then
            RaiseEvent BRIVIVIACeldaModificada(Row, sender, e, RowState, NombreColumna, TipoAccesoDatos, CeldaConError, MensajeError)
        End If
    End Sub

    Private Sub _FilaModificada(Row As Object, ByVal sender As Object, e As DataGridViewCellEventArgs)
        If Not Me._boolConfimandoCambios Then
            RaiseEvent BRIVIVIAFilaModificada(Row, sender, e)
            ' After the host handles the change, the row is reset to Unchanged. Row must be a
            ' DataRowView, or the cast throws.
            CType(Row, System.Data.DataRowView).Row.AcceptChanges()
        End If
    End Sub

    ''' <summary>
    ''' The validating arguments go to the host unchanged, so a handler can set Cancel on them to
    ''' reject the cell value.
    ''' </summary>
    Private Sub _ValidarCelda(Row As Object, ByVal sender As Object, e As DataGridViewCellValidatingEventArgs)
        If Not Me._boolConfimandoCambios Then
            RaiseEvent BRIVIVIAValidarCelda(Row, sender, e)
        End If
    End Sub

    ''' <summary>
    ''' The row counterpart of _ValidarCelda: the host can cancel through e, and nothing is raised
    ''' while changes are being confirmed.
    ''' </summary>
    Private Sub _ValidarFila(Row As Object, ByVal sender As Object, e As DataGridViewCellCancelEventArgs)
        If Not Me._boolConfimandoCambios Then
            RaiseEvent BRIVIVIAValidarFila(Row, sender, e)
        End If
    End Sub

End Class
