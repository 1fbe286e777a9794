' Handles the grid control's edit, toolbar, context-menu and export actions. Custom toolbar and
' menu items are created at run time, tagged with a TipoBoton value, and wired to shared click
' handlers. Those handlers raise public events carrying the current DataRow and cell. The current
' row is read from ListView1 when the data is grouped and from bsDatagridControl/dtgControl
' otherwise, so DatosAgrupados decides the source on every call. Adding and editing run either in
' the grid or through forms, depending on _TipoAdicion and _TipoEdicion. The Cargando-style flags
' suppress grid reactions while rows are rebound. A drop-down button must be added before any
' detail or sub-level item is attached to it.
Imports System.Drawing.Printing
Imports System.Data.Odbc
Imports SigwareControlsC
Imports TorreVo.Controls
Imports TorreVo.Formularios
Imports TorreVo.Reporteria
Imports TorreVo.BaseExperta
Imports System.ComponentModel
Imports System.Threading.Thread
Imports TorreVo.DatagridControlDataSet
Imports System.Data.DataTableExtensions
Imports TorreVo.Controls.PanelDinamico
Imports TorreVo.Controls.ListBoxDinamico
Imports TorreVo.DatagridControlDataSet.DatosDataTable


Partial Public Class BRIVIVIADatagridControl
   Inherits UserControl

   ''' <summary>
   ''' Propaga el evento de finalizacion del proceso en segundo plano de la lista
   ''' </summary>
   Private Sub _BRIVIVIABackgroundWorkerListViewRunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
      ' Re-raises the list's background-worker completion unchanged, keeping the original sender
      ' and event args.
      RaiseEvent BRIVIVIABackgroundWorkerRunWorkerCompletedListView(sender, e)
   End Sub

#Region "Add or Edit"
   ''' <summary>
   ''' Shared click handler for every button made by AgregarBoton. The row and cell passed to
   ''' BRIVIVIAClickBotones depend on the grouped mode and on the button's AccessibleDescription
   ''' flag.
   ''' </summary>
   Private Sub _ClickBotones(ByVal sender As Object, ByVal e As EventArgs)
      Try

         ' Tag is set to TipoBoton.Personalizado only by AgregarBoton, so clicks from any other
         ' sender raise nothing here.
         If CType(sender, ToolStripButton).Tag = TipoBoton.Personalizado Then
            ' AccessibleDescription holds the RegistroSeleccionado Boolean as text. With the
            ' default True it reads "True" and the current row is sent; with False it reads
            ' "False" and the event falls through to the Nothing/Nothing branch.
            If CType(sender, ToolStripButton).AccessibleDescription = "True" Then
               ' In grouped mode ListView1 shows the data, so no grid cell is meaningful and
               ' Nothing is passed as the cell.
               If DatosAgrupados() Then
                  If ListView1.SelectedItems.Count <= 0 Then
                     RaiseEvent BRIVIVIAClickBotones(CType(sender, ToolStripButton).Name, Nothing, Nothing, BRIVIVIADatosSeleccionados)
                  Else
                     RaiseEvent BRIVIVIAClickBotones(CType(sender, ToolStripButton).Name, BRIVIVIACurrentRow(), Nothing, BRIVIVIADatosSeleccionados)
                  End If
               Else
                  ' In simple mode the grid's current cell is passed even when the binding source
                  ' has no current row, so handlers may get a cell with a Nothing row.
                  If bsDatagridControl.Current Is Nothing Then
                     RaiseEvent BRIVIVIAClickBotones(CType(sender, ToolStripButton).Name, Nothing, dtgControl.CurrentCell, BRIVIVIADatosSeleccionados)
                  Else
                     RaiseEvent BRIVIVIAClickBotones(CType(sender, ToolStripButton).Name, CType(bsDatagridControl.Current, DataRowView).Row, dtgControl.CurrentCell, BRIVIVIADatosSeleccionados)
                  End If
               End If
            Else
               RaiseEvent BRIVIVIAClickBotones(CType(sender, ToolStripButton).Name, Nothing, Nothing, BRIVIVIADatosSeleccionados)
            End If
         End If

      Catch ex As Exception
         ' Rethrows to the caller; unlike the menu-item handler, toolbar handlers do not show the
         ' error themselves.
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Handles clicks on the top-level drop-down buttons created by the three-argument
   ''' AgregarBotonDesplegable.
   ''' </summary>
   Private Sub _ClickBotonesDesplegables(ByVal sender As Object, ByVal e As EventArgs)
      Try
         ' BRIVIVIACurrentRow returns Nothing when nothing is selected, so handlers must accept a
         ' null row.
         If CType(sender, ToolStripDropDownButton).Tag = TipoBoton.BotonDesplegablePersonalizadoPrincipal Then
            If DatosAgrupados() Then
               RaiseEvent BRIVIVIAClickBotones(CType(sender, ToolStripDropDownButton).Name, BRIVIVIACurrentRow, Nothing, BRIVIVIADatosSeleccionados)
            Else
               RaiseEvent BRIVIVIAClickBotones(CType(sender, ToolStripDropDownButton).Name, BRIVIVIACurrentRow, dtgControl.CurrentCell, BRIVIVIADatosSeleccionados)
            End If
         End If
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Handles detail items under a drop-down button, including sub-level items, since both set
   ''' BotonDesplegablePersonalizadoDetalle.
   ''' </summary>
   Private Sub _ClickBotonesDesplegablesDetalle(ByVal sender As Object, ByVal e As EventArgs)
      Try
         If CType(sender, ToolStripMenuItem).Tag = TipoBoton.BotonDesplegablePersonalizadoDetalle Then
            ' The row is sent only when both a current binding-source item and a current grid cell
            ' exist; otherwise the row is Nothing but the cell is still sent. The grouped mode is
            ' not checked here.
            If bsDatagridControl.Current IsNot Nothing And dtgControl.CurrentCell IsNot Nothing Then
               RaiseEvent BRIVIVIAClickBotones(CType(sender, ToolStripMenuItem).Name, CType(bsDatagridControl.Current, DataRowView).Row, dtgControl.CurrentCell, BRIVIVIADatosSeleccionados)
            Else
               RaiseEvent BRIVIVIAClickBotones(CType(sender, ToolStripMenuItem).Name, Nothing, dtgControl.CurrentCell, BRIVIVIADatosSeleccionados)
            End If
         End If
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' The public BRIVIVIAEditarClick event is raised before editing starts, so subscribers run even
   ''' when EditarRegistro then does nothing.
   ''' </summary>
   Private Sub btnEditar_Click(sender As Object, e As EventArgs) Handles btnEditar.Click
      Try
         RaiseEvent BRIVIVIAEditarClick(sender, e)
         EditarRegistro()
      Catch ex As Exception
         ShowError(ex.Message)
      End Try
   End Sub
   ''' <summary>
   ''' Does nothing when the control is NoEditable or when there is no current item. EnGrilla
   ''' unlocks the current row in place; any other mode opens the edit form.
   ''' </summary>
   Private Sub EditarRegistro()

      Try
         If _TipoEdicion <> TipoEdicion.NoEditable Then
            If bsDatagridControl.Current IsNot Nothing Then
               If _TipoEdicion = TipoEdicion.EnGrilla Then
                  EditarRegistroEstilo()
               Else
                  ' Grouped mode has no grid cell to hand over, so the form receives Nothing;
                  ' simple mode passes the grid's current cell.
                  If DatosAgrupados() Then
                     _AbrirFormularioDeEdicion(BRIVIVIACurrentRow(), Nothing)
                  Else

                     _AbrirFormularioDeEdicion(BRIVIVIACurrentRow(), dtgControl.CurrentCell)
                  End If
               End If
            End If
         End If
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Obtiene si el DatagridConttrol esta en modo agrupado o simple
   ''' </summary>
   ''' <returns>True el Datagrid es agrupado, false no, esta en modo simple</returns>
   Public Function DatosAgrupados() As Boolean
      ' The Select expression "Agrupacion" treats that column as a boolean filter. A single
      ' Columnas row flagged for grouping is enough to switch the control to ListView mode. The
      ' matching rows are kept in the shared drs field.
      Try
         drs = dsDatagridControl.Columnas.Select("Agrupacion")

         If drs.Length > 0 Then
            Return True
         Else
            Return False
         End If
      Catch ex As Exception
         Throw ex
      End Try
   End Function
   ''' <summary>
   ''' Returns the row the user is on. In grouped mode this is the Tag of the first selected
   ''' ListView item; otherwise it is the binding source's current row, but only while the grid also
   ''' has a current cell. It returns Nothing when neither holds.
   ''' </summary>
   Private Function BRIVIVIACurrentRow() As System.Data.DataRow
      Try
         If DatosAgrupados() Then

            If ListView1.SelectedItems.Count > 0 Then
               ' The ListView item's Tag is expected to hold the DataRow it displays;
               ' multi-selection still yields only item 0.
               Return ListView1.SelectedItems.Item(0).Tag
            End If

         Else
            If bsDatagridControl.Current IsNot Nothing And dtgControl.CurrentCell IsNot Nothing Then
               Return CType(bsDatagridControl.Current, DataRowView).Row
            End If
         End If

         Return Nothing

      Catch ex As Exception
         Throw ex
      End Try
   End Function

   ''' <summary>
   ''' Adds a record by the mode in _TipoAdicion. EnGrilla works only when the grid already has
   ''' columns; EnFormulario opens the add form; NoPermiteAdicion only shows an alert.
   ''' </summary>
   Private Sub AgregarRegistro()
      ''Se requiere validar que el control no sea de solo lectura  
      Try
         Select Case _TipoAdicion
            Case TipoAdicion.EnGrilla
               ''Si tiene Columnas, significa que se esta presentando informacion
               If dtgControl.Columns.Count > 0 Then

                  ''Si existe fila actual significa que el DatagridControl no esta vacio
                  ''y RowState = DataRowState.Added significa que el ultimo registro vacio sin almacenar se agregó
                  If bsDatagridControl.Current IsNot Nothing And BRIVIVIACurrentRow() IsNot Nothing Then
                     ' An Added row at the cursor is a new row that has not been saved yet.
                     ' Clicking Add again saves that row instead of appending a second blank one,
                     ' unless a load, an add or a confirm is already in progress.
                     If BRIVIVIACurrentRow.RowState = DataRowState.Added Then
                        ''Si no estan agregando filas nuevas o cargando el datagrid y No esta confirmando los cambios 
                        ''en los Datos hace sentido Agregar el registro 
                        If Not Cargando And Not AgregandoFilaNueva And Not ConfimandoCambios Then

                           ' Column and row indexes are captured before ConfirmarCambios, so
                           ' GuardarFilaNueva still targets the cell the user was on even if
                           ' confirming moves the cursor.
                           Dim columnaEnEdicion As Integer = dtgControl.CurrentCell.ColumnIndex
                           Dim filaEnEdicion As Integer = dtgControl.CurrentCell.RowIndex

                           ''Se confirman los cambios pendientes, esto se hace de acuerdo al tipo de actualizacion de datos
                           ConfirmarCambios()

                           ''Se guarda la fila nueva en la celda actual
                           dtgControl.GuardarFilaNueva(dtgControl.CurrentCell, columnaEnEdicion, filaEnEdicion)
                           ' Leaves after saving so no further blank row is appended in the same
                           ' click.
                           Exit Sub
                        End If
                     End If
                  End If

                  ''Siempre se debe seleccionar en la lista las columnas del datasource a mostrar
                  SeleccionarTodasLasColumnas(True)

                  ' Clearing the filter triggers rebinding of the grid; dtgControl.Cargando is
                  ' held True meanwhile so grid handlers ignore those changes. The Finally resets
                  ' it even if clearing fails.
                  Try
                     ''Se activa la propiedad Cargando en DatagridControl, para evitar que se llamen 
                     ''otros procesos mientras se sincroniza la informacion en el DatagridControl
                     ''y la informacion del dsDatagridControl.Datost 
                     dtgControl.Cargando = True
                     ''Se elimina el Filtro en caso que exista para manejar la adicion de registros 
                     ''como si estuviera la informacion completa y se pudiera editar la celda
                     bsDatagridControl.Filter = ""

                  Finally
                     ''Hasta aqui el DatagridControl va a estar editable
                     dtgControl.Cargando = False
                  End Try

                  ''Se indica que esta agregando una fila Nueva
                  dtgControl.AgregandoFilaNueva = True

                  ''Se agrega uan nueva fila al BindigSource
                  bsDatagridControl.AddNew()

                  ''Se confirma el cambio con EndEdit
                  bsDatagridControl.EndEdit()
                  ' Row receives the newly added DataRow, which is now the binding source's
                  ' current item.
                  Row = Me.BRIVIVIACurrentRow()
                  ' The search for the first visible column starts at column 0 of the new row.
                  Dim indiceColumna As Integer = 0

                  ' After AddNew the grid's current cell sits on the added row, so its RowIndex
                  ' locates that row in dtgControl.Rows.
                  Dim ColumnaActual As Integer = dtgControl.CurrentCell.ColumnIndex
                  Dim FilaAgregada As Integer = dtgControl.CurrentCell.RowIndex
                  Dim FilaOCell As Boolean = True
                  Dim celda As DataGridViewCell = Nothing

                  ''Se buscan todas las columnas visibles
                  While True
                     ' Scans columns left to right until a visible cell is found. For example,
                     ' with a hidden auto-increment column at index 0 and a visible column at 1,
                     ' the cursor lands on index 1. The loop assumes at least one visible column
                     ' exists.
                     celda = dtgControl.Rows(FilaAgregada).Cells(indiceColumna)
                     If celda.Visible Then
                        ''Autoincrementa tiene que ser invisible
                        ''Se fija el indicador de la celda Actual de la grilla a la fila que se agrego
                        dtgControl.CurrentCell = celda
                        Exit While
                     End If
                     indiceColumna = indiceColumna + 1
                  End While
                  ' The cursor is re-assigned to the found cell after the loop;
                  ' EditarRegistroEstilo then uses the row of that cell as the current row.
                  dtgControl.CurrentCell = celda
                  ''Se pone la tabla en modo Edicion, de esta forma quedan todas las celdas editables
                  EditarRegistroEstilo()

               End If

            Case TipoAdicion.EnFormulario
               ' Form-based adding ignores the grid state entirely; the form is responsible for
               ' the new record.
               _AbrirFormularioDeAdicion()

            Case TipoAdicion.NoPermiteAdicion
               ShowAlert("El control no permite adición")
         End Select

      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Unlocks only the current row for editing. DataGridSoloLectura(True, False) is called first,
   ''' and then each cell of the current row is set by its column metadata.
   ''' </summary>
   Private Sub EditarRegistroEstilo()
      Try
         Dim col As DataGridViewColumn

         If Me.dtgControl.CurrentRow IsNot Nothing Then
            ' The current row's own ReadOnly flag is cleared before the per-cell pass, so
            ' individual cells can then be locked or unlocked.
            DataGridSoloLectura(True, False)
            dtgControl.CurrentRow.ReadOnly = False
            For Each col In Me.dtgControl.Columns
               ' A cell becomes editable only when its column both allows edit-mode changes and is
               ' not marked read-only. Every other cell in the row is explicitly locked and
               ' painted with the read-only color.
               If dtgControl(col).ColumnaPermiteModificarEnEdicion And dtgControl(col).ColumnaSoloLectura = False Then
                  dtgControl.CurrentRow.Cells(col.Name).ReadOnly = False
                  dtgControl.CurrentRow.Cells(col.Name).Style.BackColor = _ColorGrillaEdicion
                  If dtgControl(col).ColumnaTipoControl = TipoCampoDataGridView.ComboBox Then
                     ' Combo columns are switched to the ComboBox display style so the drop-down
                     ' is visible while the row is in edit mode.
                     CType(dtgControl.CurrentRow.Cells(col.Name), DataGridViewComboBoxCell).DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                  End If
               Else
                  dtgControl.CurrentRow.Cells(col.Name).ReadOnly = True
                  dtgControl.CurrentRow.Cells(col.Name).Style.BackColor = _ColorGrillaSoloLectura
               End If
            Next
            ' Records that the pending change covers a whole row, as opposed to the single-cell
            ' mode set in EditarCeldaEstilo.
            _TipoModificacionActual = TipoDeModificacionActual.Registro
         End If

      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Unlocks only the current cell. It is skipped when columns were added automatically, since no
   ''' column metadata applies then, or when editing is disabled.
   ''' </summary>
   Private Sub EditarCeldaEstilo()
      Try
         If _TipoAdicionColumnas <> TipoAdicionColumnas.Automatico And _TipoEdicion <> TipoEdicion.NoEditable Then
            ' Uses the same rule as row editing: the column must allow edit-mode changes and must
            ' not be read-only, otherwise nothing happens.
            If dtgControl(dtgControl.CurrentCell.ColumnIndex).ColumnaPermiteModificarEnEdicion And Not dtgControl(dtgControl.CurrentCell.ColumnIndex).ColumnaSoloLectura Then
               DataGridSoloLectura(True, False)
               dtgControl.CurrentCell.ReadOnly = False
               dtgControl.CurrentCell.Style.BackColor = _ColorGrillaEdicion
               If dtgControl(dtgControl.CurrentCell.ColumnIndex).ColumnaTipoControl = TipoCampoDataGridView.ComboBox Then
                  CType(dtgControl.CurrentCell, DataGridViewComboBoxCell).DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                  CType(dtgControl.CurrentCell, DataGridViewComboBoxCell).Style.BackColor = _ColorGrillaEdicion
               End If
               ' EndEdit and Refresh repaint the grid so the new edit color and combo style show
               ' at once.
               dtgControl.EndEdit()
               dtgControl.Refresh()
               _TipoModificacionActual = TipoDeModificacionActual.Celda
            End If
         End If
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Removes the current item while dtgControl.Cargando is True, so grid handlers ignore the
   ''' removal. The Finally restores the flag on both success and failure, and nothing is removed
   ''' when there is no current item.
   ''' </summary>
   Public Sub EliminarRegistroActual()
      Try
         dtgControl.Cargando = True
         If bsDatagridControl.Current IsNot Nothing Then bsDatagridControl.RemoveCurrent()
      Catch ex As Exception
         Throw ex
      Finally
         dtgControl.Cargando = False
      End Try
   End Sub
   ''' <summary>
   ''' Errors from the edit path are shown to the user here instead of being rethrown.
   ''' </summary>
   Private Sub btnEditarRegistro_Click(sender As Object, e As EventArgs) Handles btnEditarRegistro.Click
      Try
         Me.EditarRegistro()
      Catch ex As Exception
         ShowError(ex.Message)
      End Try
   End Sub
   Private Sub btnEditarCelda_Click(sender As Object, e As EventArgs) Handles btnEditarCelda.Click
      Try
         EditarCeldaEstilo()
      Catch ex As Exception
         ShowError(ex.Message)
      End Try
   End Sub

#End Region

#Region "Manejo de Botones "

   ''' <summary>
   ''' Adiciona bototnes al ToolBar del DatagridControl
   ''' </summary>
   ''' <param name="Nombre">Nombre del boton a adiconar</param>
   ''' <param name="Titulo">Titulo del Boton a Adicionar</param>
   ''' <param name="Imagen">Imagen a Utilizar en el boton</param>
   ''' En está funcion se Adicionan los botones personalizados al Toolbar 
   Public Sub AgregarBoton(ByVal Nombre As String, ByVal Titulo As String, Optional ByVal Imagen As Image = Nothing, Optional ByVal RegistroSeleccionado As Boolean = True)
      ' Builds a plain toolbar button whose Tag and AccessibleDescription later drive the routing
      ' in _ClickBotones.
      Try
         Dim B As New ToolStripButton

         If Imagen IsNot Nothing Then B.Image = Imagen
         B.ImageTransparentColor = Color.Magenta
         B.Name = Nombre
         B.Size = New System.Drawing.Size(69, 22)
         B.Text = Titulo
         B.Tag = TipoBoton.Personalizado
         ' The Boolean is stored as its string form, "True" or "False", which _ClickBotones
         ' compares against "True".
         B.AccessibleDescription = RegistroSeleccionado

         Me.BRIVIVIAToolBarr.Items.Add(B)
         ' The handler is attached through a lookup by name. If Nombre matches an existing item,
         ' the lookup can resolve to that earlier item instead of B.
         AddHandler Me.BRIVIVIAToolBarr.Items.Item(B.Name).Click, AddressOf Me._ClickBotones
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Adiciona bototnes del tipo [⌄] al ToolBar del DatagridControl
   ''' </summary>
   ''' <param name="Nombre">Nombre del boton a adiconar</param>
   ''' <param name="Titulo">Titulo del Boton a Adicionar</param>
   ''' <param name="Imagen">Imagen a Utilizar en el boton</param>
   ''' En está funcion se Adicionan los botones personalizados al Toolbar 
   Public Sub AgregarBotonDesplegable(ByVal Nombre As String, ByVal Titulo As String, Optional ByVal Imagen As Image = Nothing)
      ' Creates a top-level drop-down button. Detail items are attached to it later by name, so it
      ' must exist before the four-argument overload is called.
      Try
         Dim B As New ToolStripDropDownButton

         B.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText

         If Imagen IsNot Nothing Then B.Image = Imagen
         B.ImageTransparentColor = Color.Magenta
         B.Name = Nombre
         B.Size = New System.Drawing.Size(69, 22)
         B.Text = Titulo
         B.Tag = TipoBoton.BotonDesplegablePersonalizadoPrincipal
         Me.BRIVIVIAToolBarr.Items.Add(B)
         AddHandler Me.BRIVIVIAToolBarr.Items.Item(B.Name).Click, AddressOf Me._ClickBotonesDesplegables

      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Adiciona botones del tipo [•] al boton del tipo [⌄] del ToolBar
   ''' </summary>
   ''' <param name="NombreBotonPrincipal">Nombre del Boton Desplegable</param>
   ''' <param name="NombreBotonDetalle">Nombre del Boton a Desplegar</param>
   ''' <param name="Titulo">Titulo a poner al Boton </param>
   ''' <param name="Imagen">Imagen del Boton</param>
   Public Sub AgregarBotonDesplegable(ByVal NombreBotonPrincipal As String, ByVal NombreBotonDetalle As String, ByVal Titulo As String, Optional ByVal Imagen As Image = Nothing)
      Try

         Dim BRIVIVIABotonDesplegableDetalle As ToolStripItem
         ' Fails if NombreBotonPrincipal is missing or is not a ToolStripDropDownButton. Add first
         ' uses NombreBotonDetalle as the display text, and the lines below replace it with the
         ' name and the real title.
         BRIVIVIABotonDesplegableDetalle = CType(Me.BRIVIVIAToolBarr.Items.Item(NombreBotonPrincipal), ToolStripDropDownButton).DropDownItems.Add(NombreBotonDetalle, Imagen)
         BRIVIVIABotonDesplegableDetalle.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
         BRIVIVIABotonDesplegableDetalle.Name = NombreBotonDetalle

         If Imagen IsNot Nothing Then BRIVIVIABotonDesplegableDetalle.Image = Imagen
         BRIVIVIABotonDesplegableDetalle.ImageTransparentColor = Color.Magenta
         BRIVIVIABotonDesplegableDetalle.Size = New System.Drawing.Size(69, 22)
         BRIVIVIABotonDesplegableDetalle.Text = Titulo
         BRIVIVIABotonDesplegableDetalle.Tag = TipoBoton.BotonDesplegablePersonalizadoDetalle

         ' Detail clicks go to _ClickBotonesDesplegablesDetalle, which casts the sender to
         ' ToolStripMenuItem, the item type that Add creates in a drop-down.
         AddHandler CType(Me.BRIVIVIAToolBarr.Items.Item(NombreBotonPrincipal), ToolStripDropDownButton).DropDownItems.Item(BRIVIVIABotonDesplegableDetalle.Name).Click, AddressOf Me._ClickBotonesDesplegablesDetalle
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Adds a third-level item under an existing detail item. Both the top button and the middle
   ''' item must already exist, and the middle item must be a ToolStripMenuItem.
   ''' </summary>
   Public Sub AgregarBotonDesplegableSubNivel(ByVal NombreBotonPrincipal As String, ByVal NombreBotonNivelPrincipal As String, ByVal NombreBotonDetalle As String, ByVal Titulo As String, Optional ByVal Imagen As Image = Nothing)
      Try

         Dim BRIVIVIABotonDesplegableDetalle As ToolStripItem
         BRIVIVIABotonDesplegableDetalle = CType(CType(Me.BRIVIVIAToolBarr.Items.Item(NombreBotonPrincipal), ToolStripDropDownButton).DropDownItems.Item(NombreBotonNivelPrincipal), ToolStripMenuItem).DropDownItems.Add(NombreBotonDetalle, Imagen)

         BRIVIVIABotonDesplegableDetalle.DisplayStyle = ToolStripItemDisplayStyle.ImageAndText
         BRIVIVIABotonDesplegableDetalle.Name = NombreBotonDetalle

         If Imagen IsNot Nothing Then BRIVIVIABotonDesplegableDetalle.Image = Imagen
         BRIVIVIABotonDesplegableDetalle.ImageTransparentColor = Color.Magenta
         BRIVIVIABotonDesplegableDetalle.Size = New System.Drawing.Size(69, 22)
         BRIVIVIABotonDesplegableDetalle.Text = Titulo
         ' Uses the same detail Tag as second-level items, so both levels share one click handler
         ' and one event.
         BRIVIVIABotonDesplegableDetalle.Tag = TipoBoton.BotonDesplegablePersonalizadoDetalle

         AddHandler CType(CType(Me.BRIVIVIAToolBarr.Items.Item(NombreBotonPrincipal), ToolStripDropDownButton).DropDownItems.Item(NombreBotonNivelPrincipal), ToolStripMenuItem).DropDownItems.Item(BRIVIVIABotonDesplegableDetalle.Name).Click, AddressOf Me._ClickBotonesDesplegablesDetalle
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Adds a top-level item to ContextMenuStrip1. Its Checked state is only set at creation time
   ''' and not toggled on click.
   ''' </summary>
   Public Sub AgregarItemMenu(ByVal NombreItemPrincipal As String, ByVal TituloItemPrincipal As String, Optional ByVal Imagen As Image = Nothing, Optional ByVal Checked As Boolean = False)
      Try
         Dim BRIVIVIAItemMenu As New ToolStripMenuItem
         If Imagen IsNot Nothing Then BRIVIVIAItemMenu.Image = Imagen
         BRIVIVIAItemMenu.ImageTransparentColor = Color.Fuchsia
         BRIVIVIAItemMenu.Name = NombreItemPrincipal
         BRIVIVIAItemMenu.Size = New System.Drawing.Size(191, 22)
         BRIVIVIAItemMenu.Text = TituloItemPrincipal
         BRIVIVIAItemMenu.Tag = TipoBoton.MenuPersonalizadoPrincipal
         BRIVIVIAItemMenu.Checked = Checked
         Me.ContextMenuStrip1.Items.Add(BRIVIVIAItemMenu)
         AddHandler BRIVIVIAItemMenu.Click, AddressOf Me._ClickBotonesMenuItem
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' The parent item named NombreItemPrincipal must already be a top-level entry of
   ''' ContextMenuStrip1, or the cast fails.
   ''' </summary>
   Public Sub AgregarItemMenu(ByVal NombreItemPrincipal As String, ByVal NombreSubItem As String, ByVal TituloSubItem As String, Optional ByVal Imagen As Image = Nothing, Optional ByVal Checked As Boolean = False)
      Try
         Dim BRIVIVIAItemSubMenu As New ToolStripMenuItem
         If Imagen IsNot Nothing Then BRIVIVIAItemSubMenu.Image = Imagen
         BRIVIVIAItemSubMenu.ImageTransparentColor = Color.Fuchsia
         BRIVIVIAItemSubMenu.Name = NombreSubItem
         BRIVIVIAItemSubMenu.Size = New System.Drawing.Size(191, 22)
         BRIVIVIAItemSubMenu.Text = TituloSubItem
         BRIVIVIAItemSubMenu.Tag = TipoBoton.MenuPersonalizadoDetalle
         BRIVIVIAItemSubMenu.Checked = Checked
         CType(Me.ContextMenuStrip1.Items(NombreItemPrincipal), ToolStripMenuItem).DropDownItems.Add(BRIVIVIAItemSubMenu)
         AddHandler BRIVIVIAItemSubMenu.Click, AddressOf Me._ClickBotonesMenuItem
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Routes context-menu clicks from both principal and detail items into
   ''' BRIVIVIAClickBotonesMenuItems, with the same row and cell rules as _ClickBotones. The sender
   ''' is also passed, so subscribers can read the item's Checked state.
   ''' </summary>
   Private Sub _ClickBotonesMenuItem(ByVal sender As Object, ByVal e As EventArgs)
      Try
         If CType(sender, ToolStripMenuItem).Tag = TipoBoton.MenuPersonalizadoPrincipal Or CType(sender, ToolStripMenuItem).Tag = TipoBoton.MenuPersonalizadoDetalle Then
            If DatosAgrupados() Then
               If ListView1.SelectedItems.Count <= 0 Then
                  RaiseEvent BRIVIVIAClickBotonesMenuItems(sender, CType(sender, ToolStripMenuItem).Name, Nothing, Nothing, BRIVIVIADatosSeleccionados)
               Else
                  RaiseEvent BRIVIVIAClickBotonesMenuItems(sender, CType(sender, ToolStripMenuItem).Name, BRIVIVIACurrentRow(), Nothing, BRIVIVIADatosSeleccionados)
               End If
            Else
               If bsDatagridControl.Current Is Nothing Then
                  RaiseEvent BRIVIVIAClickBotonesMenuItems(sender, CType(sender, ToolStripMenuItem).Name, Nothing, dtgControl.CurrentCell, BRIVIVIADatosSeleccionados)
               Else
                  RaiseEvent BRIVIVIAClickBotonesMenuItems(sender, CType(sender, ToolStripMenuItem).Name, CType(bsDatagridControl.Current, DataRowView).Row, dtgControl.CurrentCell, BRIVIVIADatosSeleccionados)
               End If
            End If
         End If
      Catch ex As Exception
         ' Unlike the toolbar handlers, errors here are shown to the user and not rethrown.
         ShowError(ex.Message)
      End Try
   End Sub

   Private Sub btnDeshacer_Click(sender As Object, e As EventArgs) Handles btnDeshacer.Click
      Try

      Catch ex As Exception
         ShowError(ex.Message)
      End Try
   End Sub
#End Region

#Region "Cambios"
   ''' <summary>
   ''' No esta soportado en la version actual
   ''' </summary>
   Private Sub dtgControl_CellBeginEdit(sender As Object, e As DataGridViewCellCancelEventArgs) Handles dtgControl.CellBeginEdit

   End Sub
   ''' <summary>
   ''' Skips repainting while the grid is loading so bulk rebinding does not redraw on every cursor
   ''' move. CurrentCellChanged is still raised in every case.
   ''' </summary>
   Private Sub dtgControl_CurrentCellChanged(sender As Object, e As EventArgs) Handles dtgControl.CurrentCellChanged
      If Not dtgControl.Cargando Then dtgControl.Refresh()
      RaiseEvent CurrentCellChanged(sender, e)
   End Sub
   Private Sub dtgControl_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles dtgControl.DataError
      ' Column index -1 means the error is not tied to a column, so it is ignored.
      If e.ColumnIndex <> -1 Then
         ' Errors from combo-box cells, and errors without an exception object, produce no
         ' message, and e.Cancel keeps its incoming value for them.
         If e.Exception IsNot Nothing AndAlso dtgControl.Columns(e.ColumnIndex).CellType IsNot GetType(DataGridViewComboBoxCell) Then
            MessageBox.Show(e.Exception.Message, "Error en el campo " & dtgControl(e.ColumnIndex).HeaderText, MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
            ' Cancelling keeps the cell in edit mode so the user can correct the value named in
            ' the dialog title.
            e.Cancel = True
         End If
      End If
   End Sub
   ''' <summary>
   ''' A double-click unlocks only the clicked cell, the same as the cell-edit button.
   ''' </summary>
   Private Sub dtgControl_DoubleClick(sender As Object, e As EventArgs) Handles dtgControl.DoubleClick
      Try
         EditarCeldaEstilo()
      Catch ex As Exception
         ShowError(ex.Message)
      End Try
   End Sub
   Private Sub dtgControl_GuardarFila(Row As DataRow, Celda As DataGridViewCell, TipoAcceso As TipoDeAccesoADatos) Handles dtgControl.BRIVIVIAGuardarFila

      ' Saves made while loading, adding a row or confirming changes are internal, so only
      ' user-driven saves reach BRIVIVIAGuardarFilaNueva subscribers.
      If Not Cargando And Not AgregandoFilaNueva And Not ConfimandoCambios Then
         ''Se lanza un evento BRIVIVIAGuardarFilaNueva
         RaiseEvent BRIVIVIAGuardarFilaNueva(Row, Celda, TipoAcceso)
      End If
   End Sub

#End Region
#Region "Exportar"
   ''' <summary>
   ''' Exports exactly what the grid shows: the full table when no filter is set, otherwise only the
   ''' rows that pass the binding source's filter.
   ''' </summary>
   Private Sub btnExportarExcel_Click(sender As Object, e As EventArgs) Handles btnExportar.Click
      ''Los datos Filtrados son los que se estan mostrando
      Dim DTDatos As DatosDataTable
      ' Separate table for the filtered case; it gets the schema of Datos but only the filtered
      ' rows.
      Dim DTDatos2 As DatosDataTable
      Try


         ' An empty or Nothing filter means every row is visible, so a merged copy of the whole
         ' Datos table is exported.
         If String.IsNullOrEmpty(bsDatagridControl.Filter) Then
            DTDatos = New DatosDataTable
            ' Merging into a new empty table with MissingSchemaAction.Add copies both the columns
            ' and the rows, so the changes made by SetDatosExportar never touch
            ' dsDatagridControl.Datos.
            DTDatos.Merge(dsDatagridControl.Datos, True, MissingSchemaAction.Add)
            SetDatosExportar(DTDatos)
            BRIVIVIAUtilidades.ExportarExcel(DTDatos, _VisualizarArchivoExcel, Me.ListView1, Me.DatosAgrupados)
         Else
            DTDatos2 = New DatosDataTable
            DTDatos2.Merge(dsDatagridControl.Datos, True, MissingSchemaAction.Add)

            ' Clear keeps the merged columns but drops the rows, leaving an empty table with the
            ' same schema for ImportRow.
            DTDatos2.Clear()
            ''Exportar solo los datos Filtrados
            For i As Integer = 0 To Me.bsDatagridControl.Count - 1
               ' bsDatagridControl.Count counts only the rows that pass the filter. For example,
               ' if 3 of 10 rows pass, three rows are imported, with their values and row state.
               DTDatos2.ImportRow(CType(Me.bsDatagridControl.Item(i), DataRowView).Row)
            Next
            ''Asignar el Caption ya que el DataTable exporta los Caption


            SetDatosExportar(DTDatos2)
            BRIVIVIAUtilidades.ExportarExcel(DTDatos2, Me._VisualizarArchivoExcel, Me.ListView1, Me.DatosAgrupados)
         End If
      Catch ex As Exception
         ShowError(ex.Message)
      End Try
   End Sub
   ''' <summary>
   ''' Prepares an export table in place by copying each grid column's header as the column Caption
   ''' and removing every column that is hidden in the grid. Each table column name must match a
   ''' grid column.
   ''' </summary>
   Private Sub SetDatosExportar(ByRef dt As System.Data.DataTable)
      Dim q As Integer
      Try
         ''Traer los Caption del Datagrid
         q = dt.Columns.Count - 1
         For i As Integer = 0 To q
            ' The lookup through dt.Columns(q).ColumnName resolves to the column at index q
            ' itself; the grid column with the same name provides the header text.
            dt.Columns(dt.Columns(q).ColumnName).Caption = Me.dtgControl.Columns.Item(dt.Columns(q).ColumnName).HeaderText
            ''Si la columna es No Visible, no exportarla
            If Not Me.dtgControl.Columns.Item(dt.Columns(q).ColumnName).Visible Then dt.Columns.Remove(dt.Columns(q).ColumnName)
            ' The loop counter i only fixes the number of passes; q is the index actually used,
            ' decremented once per pass.
            q = q - 1
         Next
      Catch ex As Exception
         Throw ex
      End Try
   End Sub
   ''' <summary>
   ''' Sorting is delegated to Ordenamiento; any error it raises is shown to the user.
   ''' </summary>
   Private Sub OrdenamientoToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles MitOrdenamiento.Click
      Try
         Me.Ordenamiento()
      Catch ex As Exception
         ShowError(ex.Message)
      End Try
   End Sub
#End Region
End Class
