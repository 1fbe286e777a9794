' Wraps a data grid, its toolbar and a dataset into a reusable list control. Callers declare
' columns with AgregarColumnas, may add combo-box lookup values, and then pass rows to DataSource,
' which loads them into the Datos table, prepares the grid and runs the one-time Initialize.
' Column metadata lives in the Columnas table, and Initialize turns it into a checked drop-down
' under btnColumnas that shows or hides grid columns. A visibility change made through that menu
' updates three places together: the grid column, the menu check, and the Prefix of the matching
' Datos column as the text True or False. The grid's Cargando flag stays raised while loading and
' is lowered afterwards.
Imports System.ComponentModel
Imports System.Reflection

Imports System.Windows.Forms.ToolStripMenuItem
Imports System.Windows.Forms.ToolStripDropDownButton

Imports System.Windows.Forms.ComboBox
Imports System.Collections.Generic
Imports System.Windows.Forms.VisualStyles.VisualStyleElement

Partial Public Class BRIVIVIADatagridControlGroup
   Inherits System.Windows.Forms.UserControl

   Friend WithEvents btnVer As System.Windows.Forms.ToolStripDropDownButton
   Friend WithEvents btnAgregar As System.Windows.Forms.ToolStripButton
   Friend WithEvents btnEliminar As System.Windows.Forms.ToolStripButton
   ''' <summary>
   ''' Drop-down that LoadVerColumnas fills with one item per visible column, followed by the
   ''' Seleccionar_Todas and Seleccionar... items.
   ''' </summary>
   Friend WithEvents btnColumnas As System.Windows.Forms.ToolStripMenuItem
   ''' <summary>
   ''' Holds the Columnas metadata table, the Datos table whose rows the grid shows, the
   ''' DetalleColumnas lookup table and the tables that the column dialog fills.
   ''' </summary>
   Friend WithEvents dsDatagridControl As TorreVo.DatagridControlDataSet
   Friend WithEvents bsDatagridControl As System.Windows.Forms.BindingSource
   Friend WithEvents lblTotal As System.Windows.Forms.ToolStripStatusLabel
   Friend WithEvents btnEditar As System.Windows.Forms.ToolStripButton
   Friend WithEvents dtgControl As TorreVo.BRIVIVIADataGridView
   Friend WithEvents cmbPaginacionNumeroRegistros As System.Windows.Forms.ToolStripComboBox

   ''' <summary>
   ''' When this is Automatico, LoadDatos creates a column for each supported property of the loaded
   ''' type before it fills any rows.
   ''' </summary>
   Dim _TipoAdicionColumnas As TipoAdicionColumnas
   ''' <summary>
   ''' Passed as the double-click editing flag to the columns that LoadDatos creates automatically.
   ''' </summary>
   Dim _EditarConDobleClic As Boolean

   Dim _PermiteVisualizarColumnas As Boolean
   Public Event BRIVIVIAAbrirFormularioDeEdicion As BRIVIVIAAbrirFormularioDeEdicionEventHandler
   Public Event BRIVIVIAClickBotones As BRIVIVIAClickBotonesEventHandler
   Public Event BRIVIVIAClickBotonesMenuItems As BRIVIVIAClickBotonesMenuItemsEventHandler

   ''' <summary>
   ''' The setter also shows or hides btnColumnas at once, so the field and the button agree
   ''' whenever the value is set through this property.
   ''' </summary>
   <DefaultValue(GetType(String), ""), Description("Activa o inactiva el boton de visualizar las columnas"), Category("Behaivor")> _
   Public Property BRIVIVIAPermiteVisualizarColumnas() As Boolean
      Get
         Return _PermiteVisualizarColumnas
      End Get
      Set(ByVal value As Boolean)
         _PermiteVisualizarColumnas = value
         btnColumnas.Visible = _PermiteVisualizarColumnas
      End Set
   End Property


   Dim _PermiteVisualizarVer As Boolean

   Public Event BRIVIVIAConsultarDatos As BRIVIVIAConsultarDatosEventHandler

   <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Activa o inactiva el boton ver")> _
   Public Property BRIVIVIAPermiteVisualizarVer() As Boolean
      Get
         Return _PermiteVisualizarVer
      End Get
      Set(ByVal value As Boolean)
         _PermiteVisualizarVer = value
         btnVer.Visible = _PermiteVisualizarVer
      End Set
   End Property

   ''' <summary>
   ''' The title properties read and write the button Text directly, with no backing field.
   ''' </summary>
   <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Titulo del boton ver")> _
   Public Property BRIVIVIATituloVer() As String
      Get
         Return btnVer.Text
      End Get
      Set(ByVal value As String)
         btnVer.Text = value
      End Set
   End Property

   <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Titulo del boton agregar")> _
   Public Property BRIVIVIATituloAgregar() As String
      Get
         Return btnAgregar.Text
      End Get
      Set(ByVal value As String)
         btnAgregar.Text = value
      End Set
   End Property

   <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Tutulo del boton editar")> _
   Public Property BRIVIVIATituloEdicion() As String
      Get
         Return btnEditar.Text
      End Get
      Set(ByVal value As String)
         btnEditar.Text = value
      End Set
   End Property

   <DefaultValue(GetType(String), ""), Category("Behaivor"), Description("Titulo del boton eliminar")> _
   Public Property BRIVIVIATituloEliminar() As String
      Get
         Return btnEliminar.Text
      End Get
      Set(ByVal value As String)
         btnEliminar.Text = value
      End Set
   End Property

   ''' <summary>
   ''' Names of the two special items added after the column items. SeleccionarColumnas recognises
   ''' them by name, so column names must differ from these.
   ''' </summary>
   Private Const strSeleccionarColALL As String = "Seleccionar_Todas"
   Private Const strSeleccionarColPer As String = "Seleccionar..."
   Private Const strCmbDisplayMember As String = "nombre"

   ''' <summary>
   ''' Scratch result of metadata lookups, reused by LoadDatos for every property of every row.
   ''' </summary>
   Private drs() As DataRow
   ''' <summary>
   ''' Set by the click handlers to whether Seleccionar_Todas should stay checked after the change.
   ''' </summary>
   Private boolSeleccionarTodos As Boolean

   ''' <summary>
   ''' Becomes True after the first successful Initialize, so the column menu is built only once.
   ''' </summary>
   Private boolInitialize As Boolean

   Private EstimatedRowCount As Long

   ''' <summary>
   ''' Runs once per control. It binds the binding source to the dataset, builds the column menu
   ''' from the Columnas rows present at that moment, sets up the grid and totals, and selects 50
   ''' rows per page. Columns added after the first successful call get no menu item.
   ''' </summary>
   Sub Initialize()

      Dim Cargando As Boolean = False

      If Not boolInitialize Then
         Try
            ' The earlier Cargando value is kept. When a caller such as DataSource has already
            ' raised it, the Finally block leaves it raised for that caller to clear.
            Cargando = dtgControl.Cargando
            If Cargando Then
               Cargando = True
            End If

            dtgControl.Cargando = True

            bsDatagridControl.DataSource = dsDatagridControl

            LoadVerColumnas()

            LoadDataGridControl()

            ActualizarTotales()

            cmbPaginacionNumeroRegistros.SelectedItem = "50"

         Catch ex As Exception
            Throw ex
         Finally
            If Not Cargando Then
               dtgControl.Cargando = False
            End If
         End Try
         ' Reached only when the Try block succeeded, because the Catch rethrows. A failed attempt
         ' leaves the flag False.
         boolInitialize = True

         Dim dt As New DataTable
         dt.Columns.Add(strCmbDisplayMember, GetType(String))
         dt.Columns.Add("descripcion", GetType(String))
         dt.Rows.Add("pruebas", "pruebas")
      End If
   End Sub

   ''' <summary>
   ''' Writes the Count of BindingSource into the status label as text.
   ''' </summary>
   Public Sub ActualizarTotales()
      lblTotal.Text = BindingSource.Count
   End Sub
   ''' <summary>
   ''' Adds one checked menu item per Columnas row whose visible is True, named by the column name
   ''' and captioned by its title, and records each one in columnasdisponibles. An item stays hidden
   ''' unless _VerColumnasVisualizarTodas is set or its position among visible columns is within
   ''' _VerColumnasCantidadMaxima. With a maximum of 3 and five visible columns, items 1 to 3 show,
   ''' while items 4 and 5 stay hidden but are still listed as available.
   ''' </summary>
   Private Sub LoadVerColumnas()
      Try
         Dim intConsecutivo As Integer = 1
         Dim boolPrimerosRegistros As Boolean = True
         For Each row As TorreVo.DatagridControlDataSet.ColumnasRow In dsDatagridControl.Columnas
            ' Reset for each row, so only the current row's position decides whether its item
            ' shows.
            boolPrimerosRegistros = False
            If row.visible Then

               If _VerColumnasVisualizarTodas Then
                  boolPrimerosRegistros = True
               Else
                  If intConsecutivo <= _VerColumnasCantidadMaxima Then
                     boolPrimerosRegistros = True
                  End If
               End If

               btnColumnas.DropDownItems.Add(row.nombre).Name = row.nombre
               CType(btnColumnas.DropDownItems(row.nombre), ToolStripMenuItem).Checked = True

               btnColumnas.DropDownItems(row.nombre).ToolTipText = row.titulo
               ' Generica marks column items; SeleccionarTodasLasColumnas acts only on items with
               ' this tag.
               btnColumnas.DropDownItems(row.nombre).Tag = TipoColumna.Generica
               btnColumnas.DropDownItems(row.nombre).Text = row.titulo
               btnColumnas.DropDownItems(row.nombre).Visible = False

               AddHandler btnColumnas.DropDownItems(row.nombre).Click, AddressOf SeleccionarColumnas
               dsDatagridControl.columnasdisponibles.AddcolumnasdisponiblesRow(row.nombre, row.titulo)

               If boolPrimerosRegistros Then
                  btnColumnas.DropDownItems(row.nombre).Visible = True
               End If

               ' Counts only visible columns, so hidden columns do not use up the maximum.
               intConsecutivo = intConsecutivo + 1

            End If
         Next

         ' Starts checked, matching the column items, which all start checked.
         btnColumnas.DropDownItems.Add(strSeleccionarColALL).Name = strSeleccionarColALL
         CType(btnColumnas.DropDownItems(strSeleccionarColALL), ToolStripMenuItem).Checked = True
         btnColumnas.DropDownItems(strSeleccionarColALL).Tag = TipoColumna.Personalizada
         AddHandler btnColumnas.DropDownItems(strSeleccionarColALL).Click, AddressOf SeleccionarColumnas

         ' Nothing ever checks this item, so every click on it opens the column dialog.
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
   ''' Toggles the clicked item: a checked item is unchecked, an unchecked column item is checked,
   ''' and Seleccionar... opens the dialog instead. For a column item, the grid column visibility
   ''' and the Datos Prefix follow the new check; for Seleccionar_Todas, every column item follows
   ''' it. Any uncheck also unchecks Seleccionar_Todas, but checking a single column never re-checks
   ''' it. Errors are shown to the user rather than rethrown.
   ''' </summary>
   Private Sub SeleccionarColumnas(ByVal sender As Object, ByVal e As EventArgs)
      boolSeleccionarTodos = True
      Dim strValorItemColumn As String = DirectCast(sender, ToolStripMenuItem).Name
      Try
         If CType(btnColumnas.DropDownItems(strValorItemColumn), ToolStripMenuItem).Checked Then
            CType(btnColumnas.DropDownItems(strValorItemColumn), ToolStripMenuItem).Checked = False
            boolSeleccionarTodos = False
         Else
            If strValorItemColumn = strSeleccionarColPer Then
               SeleccionarColumnasPersonalizadas()
            Else
               CType(btnColumnas.DropDownItems(strValorItemColumn), ToolStripMenuItem).Checked = True
            End If
         End If

         ' The dialog path has already applied its own result, so the rest is skipped for it.
         If (Not (strValorItemColumn = strSeleccionarColPer)) Then
            If strValorItemColumn = strSeleccionarColALL Then
               SeleccionarTodasLasColumnas(boolSeleccionarTodos)
            Else
               ' Finding the grid column by the item name relies on menu item names matching grid
               ' and Datos column names.
               dtgControl.Columns(strValorItemColumn).Visible = CType(btnColumnas.DropDownItems(strValorItemColumn), ToolStripMenuItem).Checked
               dsDatagridControl.Datos.Columns(strValorItemColumn).Prefix = CType(btnColumnas.DropDownItems(strValorItemColumn), ToolStripMenuItem).Checked.ToString
            End If

            If Not boolSeleccionarTodos Then
               CType(btnColumnas.DropDownItems(strSeleccionarColALL), ToolStripMenuItem).Checked = boolSeleccionarTodos
            End If

         End If
      Catch ex As Exception
         BRIVIVIAUtilidades.ShowError(ex.Message)
      End Try

   End Sub

   ''' <summary>
   ''' Sets every Generica item, including those hidden in the menu, to the given check and applies
   ''' it to the grid column and the Prefix. The two special items are skipped because their tag is
   ''' Personalizada.
   ''' </summary>
   Private Sub SeleccionarTodasLasColumnas(ByVal boolSeleccionarTodos As Boolean)
      Try
         Dim strValorItemColumn As String = String.Empty
         For h = 0 To btnColumnas.DropDownItems.Count - 1
            strValorItemColumn = btnColumnas.DropDownItems(h).Name
            If btnColumnas.DropDownItems(h).Tag = TipoColumna.Generica Then
               If boolSeleccionarTodos Then
                  CType(btnColumnas.DropDownItems(strValorItemColumn), ToolStripMenuItem).Checked = True
               Else
                  CType(btnColumnas.DropDownItems(strValorItemColumn), ToolStripMenuItem).Checked = False
                  boolSeleccionarTodos = False
               End If

               dtgControl.Columns(strValorItemColumn).Visible = CType(btnColumnas.DropDownItems(strValorItemColumn), ToolStripMenuItem).Checked
               dsDatagridControl.Datos.Columns(strValorItemColumn).Prefix = dtgControl.Columns(strValorItemColumn).Visible.ToString
            End If
         Next
      Catch ex As Exception
         Throw ex
      End Try
   End Sub

   ''' <summary>
   ''' Opens the selection dialog over the dataset and grid. On OK, it first hides every column in
   ''' columnas_visibles_disponibles and then shows every column in columnas_visibles_seleccionadas,
   ''' so a name found in both ends up visible. Cancel changes nothing.
   ''' </summary>
   Private Sub SeleccionarColumnasPersonalizadas()
      Try
         Dim obFrmColumnas As New BRIVIVIADatagridControlSeleccionarColumnasDialog(dsDatagridControl, dtgControl)
         If obFrmColumnas.ShowDialog = Windows.Forms.DialogResult.OK Then

            boolSeleccionarTodos = True
            For Each rowenum As TorreVo.DatagridControlDataSet.columnas_visibles_disponiblesRow In dsDatagridControl.columnas_visibles_disponibles
               dtgControl.Columns(rowenum.nombre).Visible = False
               dsDatagridControl.Datos.Columns(rowenum.nombre).Prefix = dtgControl.Columns(rowenum.nombre).Visible.ToString
               CType(btnColumnas.DropDownItems(rowenum.nombre), ToolStripMenuItem).Checked = dtgControl.Columns(rowenum.nombre).Visible
            Next

            For Each rowenum As TorreVo.DatagridControlDataSet.columnas_visibles_seleccionadasRow In dsDatagridControl.columnas_visibles_seleccionadas
               dtgControl.Columns(rowenum.nombre).Visible = True
               dsDatagridControl.Datos.Columns(rowenum.nombre).Prefix = dtgControl.Columns(rowenum.nombre).Visible.ToString
               CType(btnColumnas.DropDownItems(rowenum.nombre), ToolStripMenuItem).Checked = dtgControl.Columns(rowenum.nombre).Visible
            Next


            ' And binds tighter than Or, so this reads as none selected, or some selected while
            ' some remain available. The result is that Seleccionar_Todas stays checked only when
            ' something is selected and nothing remains. With 4 selected and 0 available it stays
            ' checked; with 3 and 1 it is cleared; with 0 selected it is cleared.
            If (dsDatagridControl.columnas_visibles_seleccionadas.Count = 0 Or dsDatagridControl.columnas_visibles_seleccionadas.Count > 0 And dsDatagridControl.columnas_visibles_disponibles.Count > 0) Then
               boolSeleccionarTodos = False
            End If

            CType(btnColumnas.DropDownItems(strSeleccionarColALL), ToolStripMenuItem).Checked = boolSeleccionarTodos
         End If
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Loads a typed list and prepares the grid, storing CantidadTotalFilas in both
   ''' _CantidadTotalFilasEstimadas and EstimatedRowCount. LoadDatos runs before Initialize, so
   ''' columns it creates automatically on the first load appear in the column menu. Cargando is
   ''' raised for the whole sequence and lowered in Finally even on failure; since it is already
   ''' raised, Initialize leaves clearing it to this Finally.
   ''' </summary>
   Public Sub DataSource(Of T)(ByVal list As IList(Of T), ByVal CantidadTotalFilas As Long)
      Try
         Me.Cursor = Cursors.WaitCursor
         dtgControl.Cargando = True

         _CantidadTotalFilasEstimadas = CantidadTotalFilas

         Me.EstimatedRowCount = _CantidadTotalFilasEstimadas

         LoadDatos(list)
         DataGridSoloLectura(True, False)
         ActualizarTotales()
         InitializeNavigator()
         Initialize()

         PosicionarFila()

         AjustarPosicionColumnas()

         DataGridInicializarEdicion()

      Catch ex As Exception
         Throw ex
      Finally
         dtgControl.Cargando = False
         Me.Cursor = Cursors.Default
      End Try
   End Sub

   ''' <summary>
   ''' Same sequence as the list overload, but the rows come from a DataTable through the matching
   ''' LoadDatos overload.
   ''' </summary>
   Public Sub DataSource(ByVal DataTable As DataTable, ByVal CantidadTotalFilas As Long)
      Try
         Me.Cursor = Cursors.WaitCursor
         dtgControl.Cargando = True

         _CantidadTotalFilasEstimadas = CantidadTotalFilas

         Me.EstimatedRowCount = _CantidadTotalFilasEstimadas

         LoadDatos(DataTable)
         DataGridSoloLectura(True, False)
         ActualizarTotales()
         InitializeNavigator()
         Initialize()

         PosicionarFila()

         AjustarPosicionColumnas()

         DataGridInicializarEdicion()

      Catch ex As Exception
         Throw ex
      Finally
         dtgControl.Cargando = False
         Me.Cursor = Cursors.Default
      End Try
   End Sub
   ''' <summary>
   ''' With no rows in Datos, nothing changes. Otherwise, the selection mode is switched to
   ''' CellSelect and back to its saved value, and then the binding source moves to the first row.
   ''' </summary>
   Private Sub PosicionarFila()

      Try

         If dsDatagridControl.Datos.Count > 0 Then
            Dim intPosition As DataGridViewSelectionMode
            intPosition = dtgControl.SelectionMode
            dtgControl.SelectionMode = DataGridViewSelectionMode.CellSelect
            dtgControl.SelectionMode = intPosition
            bsDatagridControl.Position = 0
         End If
      Catch ex As Exception
         Throw ex
      End Try
   End Sub


   ''' <summary>
   ''' Adds a column only once: if Columnas already has a row with this name, the call does nothing,
   ''' so the first definition wins. The metadata row stores the type by FullName, which LoadDatos
   ''' turns back into a Type with Type.GetType. The matching Datos column takes its nullability,
   ''' caption, read-only flag and visibility Prefix from the arguments. For text columns, a
   ''' MaxLength of 0 becomes -1, which DataColumn treats as unlimited.
   ''' </summary>
   Public Sub AgregarColumnas(ByVal nombre As String, ByVal titulo As String, ByVal EditarConDobleClic As Boolean, ByVal tipodato As Type, ByVal tipocontrol As TorreVo.Controls.TipoCampoDataGridView, ByVal sololectura As Boolean, ByVal visible As Boolean, ByVal permitenulos As Boolean, ByVal TipoOrden As TorreVo.Controls.TipoOrden, ByVal PermiteModificarEnEdicion As Boolean, ByVal AnchoColumnaAutomatico As Boolean, Optional ByVal AnchoColumnaManual As Integer = 100, Optional ByVal TipoLetrta As TorreVo.Controls.TipoDeLetra = TorreVo.Controls.TipoDeLetra.Normal, Optional ByVal MaxLength As Integer = 0, Optional ByVal ValorDeSecuencia As Boolean = False, Optional ByVal CheckBoxConValoresHomologados As Boolean = False, Optional ByVal CheckBoxValorHomologadoVerdadero As String = "A", Optional ByVal CheckBoxValorHomologadoFalso As String = "I", Optional ByVal Formato As String = "", Optional ByVal FechaDelSistema As Boolean = False, Optional VisibleVerColumnas As TorreVo.Controls.BRIVIVIABoolean = TorreVo.Controls.BRIVIVIABoolean.Null, Optional ByVal ReemplazarValores As String = "", Optional ByVal AutoIncrementValue As Boolean = False)
      Try

         Dim drs() As DataRow
         drs = dsDatagridControl.Columnas.Select("nombre = '" & nombre & "'")

         If drs.Length = 0 Then

            If String.IsNullOrEmpty(titulo) Then
               titulo = nombre
            End If

            ' VisibleVerColumnas fills two consecutive fields of the new row.
            dsDatagridControl.Columnas.AddColumnasRow(nombre, titulo, tipodato.FullName, tipocontrol, sololectura, visible, permitenulos, TipoLetrta, MaxLength, ValorDeSecuencia, CheckBoxConValoresHomologados, CheckBoxValorHomologadoVerdadero, CheckBoxValorHomologadoFalso, TipoOrden, PermiteModificarEnEdicion, AnchoColumnaAutomatico, AnchoColumnaManual, EditarConDobleClic, Formato, FechaDelSistema, VisibleVerColumnas, VisibleVerColumnas, False, ReemplazarValores, AutoIncrementValue)

            dsDatagridControl.Datos.Columns.Add(nombre, tipodato)
            dsDatagridControl.Datos.Columns(nombre).AllowDBNull = permitenulos
            dsDatagridControl.Datos.Columns(nombre).Caption = titulo
            dsDatagridControl.Datos.Columns(nombre).ReadOnly = sololectura
            dsDatagridControl.Datos.Columns(nombre).Prefix = visible.ToString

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
   ''' Adds one DetalleColumnas row per list item, tied to NombreColumna, using the item's
   ''' ValueMember property as the value and its DisplayMember property as the text. Properties are
   ''' read by name through TypeDescriptor. An item whose value is Nothing or whose text is empty
   ''' adds nothing.
   ''' </summary>
   Public Sub AgregarDetalleColumnasTipoComboBox(Of T)(ByVal list As IList(Of T), ByVal NombreColumna As String, ByVal ValueMember As Object, ByVal DisplayMember As String)
      Try
         Dim RowCount As Integer = 0

         Dim PropertyType As Type = GetType(T)
         Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(PropertyType)

         Dim intValueMember As Object = Nothing
         Dim strDisplayMember As String = String.Empty

         For Each row As T In list
            intValueMember = Nothing
            strDisplayMember = ""

            For Each pd As PropertyDescriptor In properties
               If pd.Name = ValueMember Then
                  intValueMember = pd.GetValue(row)
               End If

               If pd.Name = DisplayMember Then
                  strDisplayMember = pd.GetValue(row)
               End If

               ' Checked after each property, so both are found whatever their order; Exit For
               ' prevents a second row for the same item.
               If (Not (intValueMember Is Nothing) And Not String.IsNullOrEmpty(strDisplayMember)) Then
                  dsDatagridControl.DetalleColumnas.AddDetalleColumnasRow(NombreColumna, intValueMember, strDisplayMember)
                  Exit For
               End If
            Next
         Next
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Adds a single lookup row, with the value converted to text by CStr.
   ''' </summary>
   Public Sub AgregarDetalleColumnasTipoComboBox(ByVal NombreColumna As String, ByVal ValueMember As Object, ByVal DisplayMember As String)
      Try
         dsDatagridControl.DetalleColumnas.AddDetalleColumnasRow(NombreColumna, CStr(ValueMember), DisplayMember)
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Values match Datos columns by position, so they must follow the order in which the columns
   ''' were added, including any added automatically.
   ''' </summary>
   Public Sub AgregarDatos(ByVal ParamArray Valores() As Object)
      Try
         dsDatagridControl.Datos.Rows.Add(Valores)
      Catch ex As Exception
         Throw ex
      End Try
   End Sub

   ''' <summary>
   ''' Replaces the rows of Datos with one row per list item, keeping the columns already defined.
   ''' </summary>
   Public Sub LoadDatos(Of T)(ByVal list As IList(Of T))
      Try
         Me.Cursor = Cursors.WaitCursor

         Dim PropertyType As Type = GetType(T)
         Dim properties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(PropertyType)


         'LLenar datos

         If _TipoAdicionColumnas = TipoAdicionColumnas.Automatico Then
            ' Only properties whose type falls in the boolean, date, numeric or text category get
            ' a column, created visible, editable, nullable and auto-sized. Names that already
            ' exist are left unchanged by AgregarColumnas.
            For Each pd As PropertyDescriptor In properties
               If BRIVIVIAUtilidades.TipoDeDato(pd.PropertyType) = BRIVIVIAUtilidades.TipoDato.FalsoVerdadero Or BRIVIVIAUtilidades.TipoDeDato(pd.PropertyType) = BRIVIVIAUtilidades.TipoDato.Fecha Or BRIVIVIAUtilidades.TipoDeDato(pd.PropertyType) = BRIVIVIAUtilidades.TipoDato.Numerico Or BRIVIVIAUtilidades.TipoDeDato(pd.PropertyType) = BRIVIVIAUtilidades.TipoDato.Texto Then

                  AgregarColumnas(pd.Name, pd.Name, _EditarConDobleClic, BRIVIVIAUtilidades.GetTypeFiled(pd.PropertyType), TorreVo.Controls.TipoCampoDataGridView.TextBox, False, True, True, TorreVo.Controls.TipoOrden.PorDefecto, True, True, 100, TorreVo.Controls.TipoDeLetra.Normal, 0, False, False, "A", "I", "", False, TorreVo.Controls.BRIVIVIABoolean.Null, "", False)
               End If
            Next
         End If

         dsDatagridControl.Datos.Clear()
         Dim RowCount As Integer = 0

         For Each row As T In list
            Dim filaDatos As DataRow = dsDatagridControl.Datos.NewRow()
            For Each pd As PropertyDescriptor In properties

               'Asignar los valores

               drs = dsDatagridControl.Columnas.Select("nombre = '" & pd.Name & "'", "")

               ' Properties with no Columnas row are skipped. In manual mode, only declared
               ' columns are filled, and the remaining cells keep their defaults.
               If drs.Length > 0 Then

                  ' Columns flagged for homologated checkbox values store a Boolean: True when the
                  ' trimmed value equals the stored true value, otherwise False. With the
                  ' defaults, "A " gives True, "I" gives False, and Nothing becomes an empty
                  ' string and gives False.
                  If drs(0)("checkboxvalorhomologado") Then
                     If Convert.ToString(pd.GetValue(row)).Trim = drs(0)("CheckBoxValorHomologadoVerdadero").ToString.Trim Then
                        filaDatos(pd.Name) = True
                     Else
                        filaDatos(pd.Name) = False
                     End If


                  Else

                     ' The conversion is chosen from the column's declared type, not from the
                     ' property's own type.
                     Select Case BRIVIVIAUtilidades.TipoDeDato(System.Type.GetType(dsDatagridControl.Columnas.Select("nombre = '" & pd.Name & "'")(0)("tipodato")))
                        Case BRIVIVIAUtilidades.TipoDato.FalsoVerdadero
                           ' Boolean and numeric cells become 0 when the property value is Nothing
                           ' or empty.
                           filaDatos(pd.Name) = 0
                           If Not String.IsNullOrEmpty(pd.GetValue(row)) Then
                              filaDatos(pd.Name) = pd.GetValue(row)
                           End If

                        Case BRIVIVIAUtilidades.TipoDato.Texto
                           filaDatos(pd.Name) = ""
                           If Not String.IsNullOrEmpty(pd.GetValue(row)) Then
                              ' Text cells default to an empty string and have every single quote
                              ' removed, so it's is stored as its.
                              filaDatos(pd.Name) = pd.GetValue(row).ToString.Replace("'", "")
                           End If
                        Case BRIVIVIAUtilidades.TipoDato.Fecha
                           ' A missing date leaves the cell DBNull, so the Datos column must allow
                           ' nulls for such rows.
                           If Not pd.GetValue(row) Is Nothing Then
                              If Not String.IsNullOrEmpty(pd.GetValue(row)) Then
                                 filaDatos(pd.Name) = pd.GetValue(row)
                              End If
                           End If
                        Case BRIVIVIAUtilidades.TipoDato.Numerico
                           filaDatos(pd.Name) = 0
                           If Not String.IsNullOrEmpty(pd.GetValue(row)) Then
                              filaDatos(pd.Name) = pd.GetValue(row)
                           End If
                     End Select
                  End If
               End If

            Next

            dsDatagridControl.Datos.Rows.Add(filaDatos)

            RowCount = RowCount + 1
         Next

         ' Marks the loaded rows as unchanged, so later edits are the only pending changes in
         ' Datos.
         dsDatagridControl.Datos.AcceptChanges()

         InitializeColumns()

         ' DataGridView1 is bound to Datos directly, once InitializeColumns has run.
         DataGridView1.DataSource = dsDatagridControl.Datos

      Catch ex As Exception
         Throw ex
      Finally
         Me.Cursor = Cursors.Default
      End Try
   End Sub

End Class
