' Exposes the grid control's settings, child controls and selection data as properties, and loads
' the grid and its column and grouping menus from the `dsDatagridControl` dataset. `Initialize` is
' the entry point. Its first call binds `bsDatagridControl` to the dataset, builds the column menu
' from the `Columnas` table, loads the grid and shows the row total. Later calls only reload the
' grid, optionally dropping its columns first. `LoadVerColumnas` and `LoadVerColumnasAgrupamiento`
' both fill the `columnasdisponibles` and `columnasdisponiblesagrupamiento` tables that the rest
' of the class shares. The grid's `Cargando` flag is raised while loading and lowered in `Finally`
' blocks.
Imports System.Data.SqlClient
Imports System.Data.OleDb
Imports System.ComponentModel
Imports System.ComponentModel.Design
Imports System.Drawing.Design

Imports SigwareControlsC
Imports System.Drawing.Printing

Imports System.Windows.Forms.DataVisualization.Charting

Partial Public Class BRIVIVIADatagridControl
    Inherits System.Windows.Forms.UserControl

#Region "Propiedades"


    ''' <summary>
    ''' The setter only stores `_SeleccionMultiple`; nothing in this property applies the value to
    ''' the grid, so it takes effect wherever that field is later read.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Define si la grilla permite selección multiple o no")>
    Public Property BRIVIVIASeleccionMultiple As Boolean
        Get
            Return _SeleccionMultiple

        End Get
        Set(value As Boolean)
            _SeleccionMultiple = value
        End Set
    End Property

    ''' <summary>
    ''' Like the multiple-selection flag, this only stores `_TipoSeleccion` and does not change the
    ''' grid's `SelectionMode` itself.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Define el tipo de seleccion de celda que se utilizara en la grilla")>
    Public Property BRIVIVIATipoSeleccion As DataGridViewSelectionMode
        Get
            Return _TipoSeleccion
        End Get
        Set(value As DataGridViewSelectionMode)
            _TipoSeleccion = value
        End Set
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Permite cambiar el tamaño de la fila")>
    Public Property BRIVIVIAPermiteCambiarTamanoFila As Boolean
        Get
            Return _PermiteCambiarTamanoFila
        End Get
        Set(value As Boolean)
            _PermiteCambiarTamanoFila = value
        End Set
    End Property

    ''' <summary>
    ''' Stored only; the export code reads `_VisualizarArchivoExcel` to decide whether the workbook
    ''' is shown while data is written.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Permite visualizar el archivo de MS Excel al mismo tiempo que se estan exportando los datos")>
    Public Property BRIVIVIAVisualizarArchivoDeExcel As Boolean
        Get
            Return _VisualizarArchivoExcel
        End Get
        Set(value As Boolean)
            _VisualizarArchivoExcel = value
        End Set
    End Property

    ''' <summary>
    ''' Returns the dataset instance itself, the same one `Initialize` assigns as the data source of
    ''' `bsDatagridControl`, so changes made through it reach the grid.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Retorna el conjunto de datos que esta relacionado el control")>
    Public ReadOnly Property BRIVIVIADatos As DatagridControlDataSet
        Get
            Return dsDatagridControl
        End Get
    End Property

    ''' <summary>
    ''' Each read builds a new detached table holding copies of the currently selected rows; later
    ''' edits to it do not reach `dsDatagridControl`.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Retorna el conjunto de datos que esta relacionado el control")>
    Public ReadOnly Property BRIVIVIADatosSeleccionados As DataTable
        Get
            Try
                dtDatosSeleccionados = New DatagridControlDataSet.DatosDataTable
                ' `Clone` copies the `Datos` schema without rows, so `ImportRow` below can copy
                ' each selected row with its values and row state into a table of the same shape.
                dtDatosSeleccionados = dsDatagridControl.Datos.Clone

                ' In grouped mode the selection comes from `ListView1`, whose item `Tag` holds a
                ' `DataRow`; otherwise it comes from the grid. Items or rows with no bound data
                ' are skipped, so the result can be empty but never contains empty rows.
                If DatosAgrupados() Then

                    For i As Integer = 0 To ListView1.SelectedItems.Count - 1
                        If ListView1.SelectedItems(i).Tag IsNot Nothing Then
                            dtDatosSeleccionados.ImportRow(ListView1.SelectedItems(i).Tag)
                        End If

                    Next

                Else
                    ' Only rows listed in `SelectedRows` are copied, and which rows appear there
                    ' depends on the grid's selection mode; cells selected on their own do not add
                    ' their row.
                    For i As Integer = 0 To dtgControl.SelectedRows.Count - 1
                        If dtgControl.SelectedRows(i).DataBoundItem IsNot Nothing Then
                            ' `DirectCast` relies on the grid being bound to a `DataTable` view,
                            ' where each bound item is a `DataRowView`; any other bound item type
                            ' raises an `InvalidCastException`.
                            dtDatosSeleccionados.ImportRow(DirectCast(dtgControl.SelectedRows(i).DataBoundItem, DataRowView).Row)
                        End If

                    Next
                End If


                Return dtDatosSeleccionados

            Catch ex As Exception
                Throw ex
            End Try
        End Get
    End Property

    ''' <summary>
    ''' The setter only repoints the `dtgControl` field, so every other member of the class that
    ''' uses `dtgControl` then works with the assigned instance.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Retorna el datagrid que esta relacionado el control")>
    Public Property BRIVIVIADataGridView As BRIVIVIADataGridView
        Get
            Return dtgControl
        End Get
        Set(value As BRIVIVIADataGridView)
            dtgControl = value
        End Set
    End Property


    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Retorna el datagrid que esta relacionado el control")>
    Public Property BRIVIVIAListview As ListView
        Get
            Return ListView1
        End Get
        Set(value As ListView)
            ListView1 = value
        End Set
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Boton exportar")>
    Public Property BRIVIVIAExportar As ToolStripDropDownButton
        Get
            Return btnExportar
        End Get
        Set(value As ToolStripDropDownButton)
            btnExportar = value
        End Set
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Barra de herramientas")>
    Public Property BRIVIVIAToolBarr As ToolStrip
        Get
            Return ToolStrip1
        End Get
        Set(value As ToolStrip)
            ToolStrip1 = value
        End Set
    End Property

    ''' <summary>
    ''' Besides storing the flag, the setter shows or hides `btnOrdenamiento` at once, so it can be
    ''' toggled at run time.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Activa o inactiva el boton de ordenamiento")>
    Public Property BRIVIVIAPermiteVisualizarOrdenamiento As Boolean
        Get
            Return _PermiteVisualizarOrdenamiento
        End Get
        Set(value As Boolean)
            _PermiteVisualizarOrdenamiento = value
            btnOrdenamiento.Visible = _PermiteVisualizarOrdenamiento

        End Set
    End Property

    ''' <summary>
    ''' `ActualizarTotales` reads `Count` through this property, so assigning another
    ''' `BindingSource` changes what the total label counts.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("BindingSource")>
    Public Property BindingSource As BindingSource
        Get
            Return bsDatagridControl
        End Get
        Set(value As BindingSource)
            bsDatagridControl = value
        End Set
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Boton agregar")>
    Public Property BRIVIVIABotonAgregar As ToolStripButton
        Get
            Return btnAgregar
        End Get
        Set(value As ToolStripButton)
            btnAgregar = value
        End Set
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Boton editar")>
    Public Property BRIVIVIABotonEditar As ToolStripButton
        Get

            Return btnEditar

        End Get
        Set(value As ToolStripButton)
            btnEditar = value

        End Set
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Boton grafico")>
    Public Property BRIVIVIABotonGrafico As ToolStripButton
        Get

            Return btnGrafico

        End Get
        Set(value As ToolStripButton)
            btnGrafico = value

        End Set
    End Property

    ''' <summary>
    ''' Reading this property changes state. It stores the argument, and when no sort is set it
    ''' writes BRIVIVIAOrdenPorDefecto into _strOrdenamiento so later reads keep that value. It also
    ''' refreshes lblOrdenamiento, so it must be read on the UI thread.
    ''' </summary>
    Public ReadOnly Property BRIVIVIAOrdenamiento(Optional OrderByEntityFramework As String = "") As String
        Get
            ' The argument is stored on every read, so reading the property without an argument
            ' resets `_OrdenamientoEntityFramework` to an empty string.
            _OrdenamientoEntityFramework = OrderByEntityFramework
            If String.IsNullOrEmpty(_strOrdenamiento) Then

                _strOrdenamiento = BRIVIVIAOrdenPorDefecto

                End If


            ' The label always mirrors the sort being returned, including the default filled in
            ' just above.
            _strOrdenamientoMostrar = _strOrdenamiento
            lblOrdenamiento.Text = _strOrdenamientoMostrar
            Return _strOrdenamiento

        End Get
    End Property

    ''' <summary>
    ''' Reads and writes `_strOrdenamiento` directly, without the default fallback. Setting it to an
    ''' empty string makes the next `BRIVIVIAOrdenamiento` read return `BRIVIVIAOrdenPorDefecto`.
    ''' </summary>
    Public Property BRIVIVIAOrdenamientoColumna As String
        Get
            Return _strOrdenamiento
        End Get
        Set(value As String)
            _strOrdenamiento = value
        End Set
    End Property

    Public ReadOnly Property AgregandoFilaNueva As Boolean
        Get
            Return dtgControl.AgregandoFilaNueva
        End Get
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Retorna el tipo de modificación que se le esta aplicando a la grilla en el registro actual")>
    Public Property TipoModificacionActual As TipoDeModificacionActual
        Get
            Return _TipoModificacionActual
        End Get
        Set(value As TipoDeModificacionActual)
            _TipoModificacionActual = value
        End Set
    End Property

    ''' <summary>
    ''' Delegates to the grid's own flag, which `Initialize` raises while binding and loading.
    ''' </summary>
    Public ReadOnly Property Cargando As Boolean
        Get
            Return dtgControl.Cargando
        End Get
    End Property

    Public Property ConfimandoCambios As Boolean
        Get
            Return _boolConfimandoCambios

        End Get
        Set(value As Boolean)
            _boolConfimandoCambios = value
        End Set
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Boton eliminar")>
    Public Property BRIVIVIABotonEliminar As ToolStripButton
        Get
            Return btnEliminar
        End Get
        Set(value As ToolStripButton)
            btnEliminar = value
        End Set
    End Property

    ''' <summary>
    ''' The setter also shows or hides `btnColumnas` immediately.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Activa o inactiva el boton de visualizar las columnas")>
    Public Property BRIVIVIAPermiteVisualizarColumnas() As Boolean
        Get
            Return _PermiteVisualizarColumnas
        End Get
        Set(value As Boolean)
            _PermiteVisualizarColumnas = value
            btnColumnas.Visible = _PermiteVisualizarColumnas
        End Set

    End Property

    ''' <summary>
    ''' The setter also shows or hides `btnVer` immediately.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Activa o inactiva el boton ver")>
    Public Property BRIVIVIAPermiteVisualizarVer() As Boolean
        Get
            Return _PermiteVisualizarVer
        End Get
        Set(value As Boolean)
            _PermiteVisualizarVer = value
            btnVer.Visible = _PermiteVisualizarVer
        End Set

    End Property

    ''' <summary>
    ''' The title properties have no backing field; the value lives in the button's `Text`, so
    ''' designer and run-time changes to the button are seen here.
    ''' </summary>
    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Titulo del boton ver")>
    Public Property BRIVIVIATituloVer() As String
        Get
            Return btnVer.Text
        End Get
        Set(value As String)
            btnVer.Text = value
        End Set

    End Property



    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Titulo del boton agregar")>
    Public Property BRIVIVIATituloAgregar As String
        Get
            Return btnAgregar.Text
        End Get
        Set(value As String)
            btnAgregar.Text = value
        End Set
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Tutulo del boton editar")>
    Public Property BRIVIVIATituloEdicion As String
        Get
            Return btnEditar.Text
        End Get
        Set(value As String)
            btnEditar.Text = value
        End Set
    End Property

    <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Titulo del boton eliminar")>
    Public Property BRIVIVIATituloEliminar As String
        Get
            Return btnEliminar.Text
        End Get
        Set(value As String)
            btnEliminar.Text = value
        End Set
    End Property

#End Region


    ''' <summary>
    ''' The first call builds the column menu and binds the grid. Later calls only reload the grid,
    ''' and rebuild its columns when _BRIVIVIAReInicializarColumnasAlRefrescar is set.
    ''' LoadVerColumnas appends menu items without clearing them, so it may run only once.
    ''' </summary>
    Public Sub Initialize()

        ' Records whether the grid was already loading before this call. The first branch then
        ' leaves `Cargando` raised for an outer caller. In the second branch this stays `False`,
        ' so its `Finally` always lowers `Cargando`, even if it was raised before the call.
        Dim FlagCargando As Boolean = False

        ' `boolInitialize` separates the one-time setup from later refreshes.
        If boolInitialize = False Then
            Try

                If dtgControl.Cargando Then
                    FlagCargando = True

                End If

                dtgControl.Cargando = True
                ' The binding source is pointed at the dataset before the menu and grid are
                ' loaded, so the steps below see the bound data.
                bsDatagridControl.DataSource = dsDatagridControl

                ' Runs only on the first call, because it appends menu items and available-column
                ' rows without clearing them.
                LoadVerColumnas()

                LoadDataGridControl()

                ActualizarTotales()
                ' When the page-size combo has no text, its first entry is selected. If the combo
                ' has no items, this raises `ArgumentOutOfRangeException`.
                If (String.IsNullOrEmpty(cmbPaginacionNumeroRegistros.Text)) Then
                    cmbPaginacionNumeroRegistros.SelectedIndex = 0
                End If


            Catch ex As Exception
                Throw ex
            Finally
                If FlagCargando = False Then
                    dtgControl.Cargando = False
                End If
            End Try

            ' Reached only when the `Try` block completes. If an exception escapes,
            ' `boolInitialize` stays `False`, and the next call runs the first branch again.
            boolInitialize = True

            Dim dt = New DataTable()

            dt.Columns.Add(strCmbDisplayMember, GetType(String))
            dt.Columns.Add("descripcion", GetType(String))
            dt.Rows.Add("pruebas", "pruebas")

        Else
            Try
                ' When set, the grid's columns are cleared so the following load builds them again
                ' from the current data.
                If _BRIVIVIAReInicializarColumnasAlRefrescar Then

                    dtgControl.Cargando = True
                    bsDatagridControl.DataSource = dsDatagridControl


                    ' Errors from clearing the columns are swallowed, so the reload below still
                    ' runs.
                    Try
                        dtgControl.Columns.Clear()
                    Catch ex As Exception

                    End Try

                End If

                ' Runs on every later call, whether or not the columns were cleared.
                LoadDataGridControl()
            Catch ex As Exception
                Throw ex
            Finally
                If FlagCargando = False Then
                    dtgControl.Cargando = False
                End If
            End Try

        End If

    End Sub

    ''' <summary>
    ''' `BindingSource.Count` counts the items the binding source currently exposes, so a filter
    ''' applied to it lowers the total shown.
    ''' </summary>
    Public Sub ActualizarTotales()
        lblTotal.Text = BindingSource.Count
    End Sub

    ''' <summary>
    ''' Builds the column-chooser menu. Each `Columnas` row with `visible` set gets a checked item
    ''' keyed by `nombre` and captioned with `titulo`. Items appear only for the first
    ''' `_VerColumnasCantidadMaxima` visible columns, unless `_VerColumnasVisualizarTodas` is set.
    ''' Two custom entries are appended at the end.
    ''' </summary>
    Private Sub LoadVerColumnas()

        Dim ColumnasVisibles As Boolean

        Dim Count As Integer
        Try

            ' `Count` starts at 1 and advances only for visible rows. For example, with a maximum
            ' of 3 and five visible rows, items 1 to 3 are shown and items 4 and 5 are added but
            ' hidden. Rows with `visible` false get no item and do not advance `Count`.
            Count = 1
            ColumnasVisibles = True

            For Each ItemRow As DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
                ColumnasVisibles = False

                If ItemRow.visible Then
                    If _VerColumnasVisualizarTodas Then
                        ColumnasVisibles = True

                    Else
                        If Count <= _VerColumnasCantidadMaxima Then
                            ColumnasVisibles = True
                        End If

                    End If

                    ' `Add` returns the new item so its `Name` can be set; the following lines
                    ' find it again by that key. The key indexer returns the first item with a
                    ' matching name, so a repeated `nombre` would make these lines configure the
                    ' earlier item.
                    btnColumnas.DropDownItems.Add(ItemRow.nombre).Name = ItemRow.nombre
                    ' Adding a text item to a drop-down button creates a `ToolStripMenuItem`,
                    ' which this cast relies on to set `Checked`.
                    CType(btnColumnas.DropDownItems(ItemRow.nombre), ToolStripMenuItem).Checked = True
                    btnColumnas.DropDownItems(ItemRow.nombre).ToolTipText = ItemRow.titulo
                    ' The `Generica` tag marks real columns; the `Personalizada` entries added
                    ' after the loop share the same `SeleccionarColumnas` handler and are told
                    ' apart by this tag.
                    btnColumnas.DropDownItems(ItemRow.nombre).Tag = TipoColumna.Generica
                    btnColumnas.DropDownItems(ItemRow.nombre).Text = ItemRow.titulo
                    btnColumnas.DropDownItems(ItemRow.nombre).Visible = False
                    AddHandler btnColumnas.DropDownItems(ItemRow.nombre).Click, AddressOf SeleccionarColumnas

                    ' Every visible column is also listed in both available-column tables. Nothing
                    ' here clears those tables first, unlike the grouping loader.
                    dsDatagridControl.columnasdisponibles.AddcolumnasdisponiblesRow(ItemRow.nombre, ItemRow.titulo)
                    dsDatagridControl.columnasdisponiblesagrupamiento.AddcolumnasdisponiblesagrupamientoRow(ItemRow.nombre, ItemRow.titulo)

                    If ColumnasVisibles Then
                        btnColumnas.DropDownItems(ItemRow.nombre).Visible = True
                    End If

                    Count = Count + 1

                End If
            Next

            ' The select-all entry starts checked, matching the checked state given to every
            ' column item above.
            btnColumnas.DropDownItems.Add(strSeleccionarColALL).Name = strSeleccionarColALL
            CType(btnColumnas.DropDownItems(strSeleccionarColALL), ToolStripMenuItem).Checked = True
            btnColumnas.DropDownItems(strSeleccionarColALL).Tag = TipoColumna.Personalizada
            AddHandler btnColumnas.DropDownItems(strSeleccionarColALL).Click, AddressOf SeleccionarColumnas


            ' The second custom entry gets an icon whose fuchsia pixels are drawn transparent.
            btnColumnas.DropDownItems.Add(strSeleccionarColPer).Name = strSeleccionarColPer
            btnColumnas.DropDownItems(strSeleccionarColPer).Tag = TipoColumna.Personalizada
            AddHandler btnColumnas.DropDownItems(strSeleccionarColPer).Click, AddressOf SeleccionarColumnas
            btnColumnas.DropDownItems(strSeleccionarColPer).Image = My.Resources.ExportToFile
            btnColumnas.DropDownItems(strSeleccionarColPer).ImageTransparentColor = Color.Fuchsia

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the grouping menu from scratch. It clears the menu and both available-column
    ''' tables, then offers only `Columnas` rows with `VisibleVerColumnasChecked` equal to 1 and
    ''' `visible` set.
    ''' </summary>
    Private Sub LoadVerColumnasAgrupamiento()

        Dim ColumnasVisibles As Boolean
        Dim Agrupamiento As Boolean
        Dim FlagTotalizar As Boolean

        Dim drsVisibles() As DataRow

        Dim Count As Integer
        Try


            ' Clearing first lets this method run repeatedly without accumulating items or rows.
            dsDatagridControl.columnasdisponibles.Clear()
            dsDatagridControl.columnasdisponiblesagrupamiento.Clear()
            btnAgrupamiento.DropDownItems.Clear()
            btnAgrupamiento.Visible = False
            Count = 1

            drsVisibles = dsDatagridControl.Columnas.Select("VisibleVerColumnasChecked = 1")

            ColumnasVisibles = True
            Agrupamiento = False
            FlagTotalizar = False

            ' The grouping button stays hidden when no column passes the filter.
            If drsVisibles.Length > 0 Then
                btnAgrupamiento.Visible = True
                For Each ItemRow As DatagridControlDataSet.ColumnasRow In drsVisibles
                    Agrupamiento = False
                    ColumnasVisibles = False
                    If ItemRow.visible Then
                        If _VerColumnasVisualizarTodas Then
                            ColumnasVisibles = True

                        Else
                            If Count <= _VerColumnasCantidadMaxima Then
                                ColumnasVisibles = True
                            End If

                        End If

                        btnAgrupamiento.DropDownItems.Add(ItemRow.nombre).Name = ItemRow.nombre
                        ' The first `Columnas` row with the same `nombre` supplies the
                        ' `Agrupacion` flag that sets this item's check mark.
                        drs = dsDatagridControl.Columnas.Select("nombre = '" & ItemRow.nombre & "'")
                        If drs.Length > 0 Then
                            Agrupamiento = drs(0).Item("Agrupacion")

                            ' `FlagTotalizar` turns `True` at the first grouped column and stays
                            ' `True` for the rest of the loop.
                            If FlagTotalizar = False Then
                                If Agrupamiento = True Then
                                    FlagTotalizar = True
                                End If
                            End If
                        End If

                        CType(btnAgrupamiento.DropDownItems(ItemRow.nombre), ToolStripMenuItem).Checked = Agrupamiento
                        btnAgrupamiento.DropDownItems(ItemRow.nombre).ToolTipText = ItemRow.titulo
                        btnAgrupamiento.DropDownItems(ItemRow.nombre).Tag = TipoColumna.Generica
                        btnAgrupamiento.DropDownItems(ItemRow.nombre).Text = ItemRow.titulo
                        ' Unlike the column chooser, every grouping item is shown, whatever the
                        ' `Count` limit.
                        btnAgrupamiento.DropDownItems(ItemRow.nombre).Visible = True

                        AddHandler btnAgrupamiento.DropDownItems(ItemRow.nombre).Click, AddressOf SeleccionarColumnaAgrupamiento

                        ' Every listed column goes into `columnasdisponibles`. A column already
                        ' present in `columnasagrupamiento` is left out of
                        ' `columnasdisponiblesagrupamiento`, so it is not offered for grouping
                        ' twice.
                        dsDatagridControl.columnasdisponibles.AddcolumnasdisponiblesRow(ItemRow.nombre, ItemRow.titulo)
                        drs = dsDatagridControl.columnasagrupamiento.Select("nombre = '" & ItemRow.nombre & "'")
                        If drs.Length = 0 Then
                            dsDatagridControl.columnasdisponiblesagrupamiento.AddcolumnasdisponiblesagrupamientoRow(ItemRow.nombre, ItemRow.titulo)
                        End If

                        Count = Count + 1

                    End If

                Next

                ' The "no group" and "totalize" entries appear only when at least one column is
                ' grouped. For example, with columns A (`Agrupacion` false) and B (`Agrupacion`
                ' true), the menu shows A unchecked, B checked, and then both entries. With
                ' neither column grouped, only A and B appear.
                If FlagTotalizar Then

                    btnAgrupamiento.DropDownItems.Add(strNingunGrupo).Name = strNingunGrupo
                    CType(btnAgrupamiento.DropDownItems(strNingunGrupo), ToolStripMenuItem).Checked = False
                    btnAgrupamiento.DropDownItems(strNingunGrupo).Tag = TipoColumna.Personalizada
                    AddHandler btnAgrupamiento.DropDownItems(strNingunGrupo).Click, AddressOf SeleccionarColumnaAgrupamiento


                    btnAgrupamiento.DropDownItems.Add(strTotalizarGrupo).Name = strTotalizarGrupo
                    btnAgrupamiento.DropDownItems(strTotalizarGrupo).Tag = TipoColumna.Personalizada
                    AddHandler btnAgrupamiento.DropDownItems(strTotalizarGrupo).Click, AddressOf SeleccionarColumnaAgrupamiento


                End If

            End If

        Catch ex As Exception
            Throw ex

        End Try

    End Sub

End Class
