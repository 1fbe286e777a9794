Imports System.Reflection
Imports System.Threading
Imports TorreVo
Imports TorreVo.Controls
Imports Xunit

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The grid as a query screen hosts it: on a shown form (tests run under Xvfb), with columns Id
''' and Nombre, fed one page at a time through DataSource and BRIVIVIAConsultarDatos.
''' </summary>
Public Class BRIVIVIADatagridControlTests

    ''' <summary>
    ''' Row type for the pages. Its property names match the grid's column names.
    ''' </summary>
    Public Class Fila
        Public Property Id As Long
        Public Property Nombre As String
    End Class

    ''' <summary>
    ''' Only the Id column gets OrdenId; Nombre always uses PorDefecto. That difference is what
    ''' OrdenPorDefecto checks. The form is shown so the grid gets a handle and lays out its rows.
    ''' </summary>
    Private Shared Function NuevaGrilla(Optional ByVal OrdenId As TipoOrden = TipoOrden.Ascendente) As BRIVIVIADatagridControl
        ' Worker completions are posted here and run by Application.DoEvents on the test thread.
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        ' As the program's application framework does; only then does Mono lay out a list's groups.
        Application.EnableVisualStyles()
        Dim grilla As New BRIVIVIADatagridControl With {.Dock = DockStyle.Fill}
        Dim formulario As New Form
        formulario.Controls.Add(grilla)
        formulario.Show()
        ' The ninth argument sets the column's sort. The other arguments are the same for both
        ' columns, apart from three booleans.
        grilla.AgregarColumnas("Id", "Id", True, GetType(Long), TipoCampoDataGridView.TextBox, True, True, False, OrdenId, False, True)
        grilla.AgregarColumnas("Nombre", "Nombre", True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.PorDefecto, True, True)
        Return grilla
    End Function

    ''' <summary>
    ''' Hands the grid the page of Total rows that starts at Inicio and waits until its worker is done.
    ''' </summary>
    Private Shared Sub Cargar(ByVal Grilla As BRIVIVIADatagridControl, ByVal Inicio As Integer, ByVal Total As Integer)
        ' Builds only the rows of the requested page. The page size is capped by the rows left,
        ' and the full Total is passed so the grid can work out the pages. With a page size of 50,
        ' Total 120 and Inicio 100, Min(50, 20) gives 20 rows, Ids 101 to 120.
        Dim pagina = Enumerable.Range(Inicio + 1, Math.Min(Grilla.BRIVIVIAPaginacionCantidadRegistros, Total - Inicio)).Select(Function(i) New Fila With {.Id = i, .Nombre = "N" & i}).ToList()
        Esperar(Grilla, Sub() Grilla.DataSource(pagina, Total))
    End Sub

    ''' <summary>
    ''' The completion is posted through the WindowsFormsSynchronizationContext. It only runs when
    ''' DoEvents pumps messages, so the loop polls for up to 20 seconds.
    ''' </summary>
    Private Shared Sub Esperar(ByVal Grilla As BRIVIVIADatagridControl, ByVal Carga As Action)
        Dim listo As Boolean = False
        Dim alTerminar As BRIVIVIADatagridControl.BRIVIVIABackgroundWorkerRunWorkerCompletedEventHandler = Sub(s, e) listo = True
        ' The handler is attached before Carga so that a completion raised during the load is not
        ' missed.
        AddHandler Grilla.BRIVIVIABackgroundWorkerRunWorkerCompleted, alTerminar
        Carga()
        Dim limite As Date = Date.Now.AddSeconds(20)
        While Not listo AndAlso Date.Now < limite
            Application.DoEvents()
            Thread.Sleep(5)
        End While
        ' One more pump runs anything the completion itself posted.
        Application.DoEvents()
        ' Removing the handler stops later loads on the same grid from setting this flag.
        RemoveHandler Grilla.BRIVIVIABackgroundWorkerRunWorkerCompleted, alTerminar
        Assert.True(listo, "la carga no terminó")
    End Sub

    Private Shared Function PrimerId(ByVal Grilla As BRIVIVIADatagridControl) As Long
        ' Reads Id from the first row of the loaded page, which is the first row the grid holds.
        Return CLng(Grilla.BRIVIVIADatos.Datos(0)("Id"))
    End Function

    <Fact>
    Public Sub Paginacion_PideCadaPaginaDesdeSuRegistroInicial()
        Dim grilla = NuevaGrilla()
        Dim primeros As New List(Of Long)
        ' Each toolbar move raises BRIVIVIAConsultarDatos. The handler loads the page from the
        ' start the grid has just computed, passing False, and records its first Id. The load and
        ' its wait run nested inside the click.
        AddHandler grilla.BRIVIVIAConsultarDatos, Sub(g)
                                                      Cargar(g, g.BRIVIVIAPaginacionRegistroInicial(False), 120)
                                                      primeros.Add(PrimerId(g))
                                                  End Sub
        ' With True, the first load starts at 0, so the page shows Ids 1 to 50.
        Cargar(grilla, grilla.BRIVIVIAPaginacionRegistroInicial(True), 120)
        Assert.Equal(50, grilla.BRIVIVIADataGridView.RowCount)

        ' The third "next" would pass the 120 rows, so the page stays; "last" aligns to the end.
        For Each boton As String In {"btnMoverSiguienteItem", "btnMoverSiguienteItem", "btnMoverSiguienteItem", "btnMoverUltimoItem", "btnMoverItemPrevio", "btnMoverPrimerItem"}
            grilla.BRIVIVIAToolBarr.Items(boton).PerformClick()
        Next

        ' Starts by step: next to 50, next to 100, and the third next would reach 150, which is
        ' not below 120, so it stays at 100. Last gives 120 - 50 = 70, previous 20, first 0. First
        ' Ids: 51, 101, 101, 71, 21, 1.
        Assert.Equal(New Long() {51, 101, 101, 71, 21, 1}, primeros.ToArray())
    End Sub

    <Fact>
    Public Sub PaginacionTodos_CargaTodoDesdeElPrimerRegistro()
        Dim grilla = NuevaGrilla()
        Cargar(grilla, grilla.BRIVIVIAPaginacionRegistroInicial(True), 120)
        grilla.BRIVIVIAToolBarr.Items("btnMoverSiguienteItem").PerformClick()

        grilla.BRIVIVIAComboBoxPaginacion.SelectedIndex = BRIVIVIADatagridControl.TipoPaginacion.Todos

        Assert.Equal(Integer.MaxValue, grilla.BRIVIVIAPaginacionCantidadRegistros)
        Assert.Equal(0, grilla.BRIVIVIAPaginacionRegistroInicial(False))
        Assert.False(grilla.BRIVIVIAToolBarr.Items("btnMoverSiguienteItem").Enabled)
    End Sub

    <Fact>
    Public Sub OrdenPorDefecto_SaleDeLasColumnasOSusRespaldos()
        ' Columns with Ascendente/Descendente give the sort.
        Assert.Equal("Id Desc", NuevaGrilla(TipoOrden.Descendente).BRIVIVIAOrdenamiento())
        ' Manual columns with no sort fall back to the first visible column, ascending.
        Assert.Equal("Id Asc", NuevaGrilla(TipoOrden.PorDefecto).BRIVIVIAOrdenamiento())
        ' Otherwise, with Entity Framework, the caller's sort is used.
        Dim automatica = NuevaGrilla(TipoOrden.PorDefecto)
        ' Switching to automatic columns makes the grid use the sort the caller passes in, not a
        ' column's sort.
        automatica.BRIVIVIATipoAdicionColumnas = BRIVIVIADatagridControl.TipoAdicionColumnas.Automatico
        Assert.Equal("Nombre", automatica.BRIVIVIAOrdenamiento("Nombre"))
    End Sub

    <Fact>
    Public Sub OrdenPorEncabezado_ConsultaConLaColumnaElegida()
        Dim grilla = NuevaGrilla()
        Cargar(grilla, grilla.BRIVIVIAPaginacionRegistroInicial(True), 3)
        Dim ordenes As New List(Of String)
        ' Records the sort the grid builds each time it queries.
        AddHandler grilla.BRIVIVIAConsultarDatos, Sub(g) ordenes.Add(g.BRIVIVIAOrdenamiento())
        ' Once the header's dialog is open, choose "Descendente" in it.
        Dim reloj As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   For Each dialogo In Application.OpenForms.OfType(Of BRIVIVIADatagridControlFiltrosEnColumnasDialog)().ToList()
                                       reloj.Stop()
                                       dialogo.Controls.OfType(Of Button)().First(Function(b) b.Text = "Descendente").PerformClick()
                                   Next
                               End Sub
        reloj.Start()

        ' Column 1 is Nombre, and row index -1 is the header.
        Dim clic As New DataGridViewCellMouseEventArgs(1, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        ' OnColumnHeaderMouseClick is protected, so it is called by reflection. The call returns
        ' only after the timer has closed the dialog.
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(grilla.BRIVIVIADataGridView, {clic})

        ' One query is made, with the column name followed by Desc.
        Assert.Equal(New String() {"Nombre Desc"}, ordenes.ToArray())
    End Sub

    <Fact>
    Public Sub Botones_LanzanSusEventosConLaFilaActual()
        Dim grilla = NuevaGrilla()
        ' In form mode, Add and Edit raise events instead of editing in the grid; the next test
        ' checks the other mode.
        grilla.BRIVIVIATipoDeAdicion = BRIVIVIADatagridControl.TipoAdicion.EnFormulario
        grilla.BRIVIVIATipoDeEdicion = BRIVIVIADatagridControl.TipoEdicion.EnFormulario
        ' The button is added to the toolbar under its name, which is how Items finds it below.
        ' Its click reaches BRIVIVIAClickBotones with that name.
        grilla.AgregarBoton("BtnToPrint", "Imprimir")
        Cargar(grilla, grilla.BRIVIVIAPaginacionRegistroInicial(True), 3)
        ' Column 1, row 2 is the third row, whose Id is 3. The edit event reports column index 1.
        grilla.BRIVIVIADataGridView.CurrentCell = grilla.BRIVIVIADataGridView(1, 2)
        Dim eventos As New List(Of String)
        AddHandler grilla.BRIVIVIAAbrirFormularioDeAdicion, Sub() eventos.Add("adicion")
        AddHandler grilla.BRIVIVIAAbrirFormularioDeEdicion, Sub(fila, celda) eventos.Add("edicion " & fila("Id").ToString() & " " & celda.ColumnIndex)
        AddHandler grilla.BRIVIVIAEliminarFila, Sub(fila, celda) eventos.Add("eliminar " & fila("Id").ToString())
        AddHandler grilla.BRIVIVIAClickBotones, Sub(nombre, fila, celda, datos) eventos.Add(nombre & " " & fila("Id").ToString())

        grilla.BRIVIVIABotonAgregar.PerformClick()
        grilla.BRIVIVIABotonEditar.PerformClick()
        grilla.BRIVIVIABotonEliminar.PerformClick()
        grilla.BRIVIVIAToolBarr.Items("BtnToPrint").PerformClick()

        ' The events come in the order of the clicks, and each one carries the current row.
        Assert.Equal(New String() {"adicion", "edicion 3 1", "eliminar 3", "BtnToPrint 3"}, eventos.ToArray())
    End Sub

    <Fact>
    Public Sub EdicionEnGrilla_NoAbreFormularios()
        Dim grilla = NuevaGrilla()
        Cargar(grilla, grilla.BRIVIVIAPaginacionRegistroInicial(True), 3)
        Dim eventos As New List(Of String)
        AddHandler grilla.BRIVIVIAAbrirFormularioDeAdicion, Sub() eventos.Add("adicion")
        AddHandler grilla.BRIVIVIAAbrirFormularioDeEdicion, Sub(fila, celda) eventos.Add("edicion")

        grilla.BRIVIVIABotonEditar.PerformClick()
        grilla.BRIVIVIABotonAgregar.PerformClick()

        Assert.Empty(eventos)
        ' Adding in the grid opens a new row in it instead.
        Assert.Equal(4, grilla.BRIVIVIADataGridView.RowCount)
    End Sub

    <Fact>
    Public Sub DataSourceDeTabla_CargaLasColumnasDefinidasYReemplazaValores()
        Dim grilla = NuevaGrilla()
        ' ReemplazarValores lists code,text pairs separated by semicolons. The check below expects
        ' the text in upper case.
        grilla.AgregarColumnas("Estado", "Estado", True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.PorDefecto, True, True, ReemplazarValores:="A,Activo;I,Inactivo")
        ' A check box column with homologated values, as the menu items' MIT_SHOWDIALOG; a null reads as unchecked.
        grilla.AgregarColumnas("Dialogo", "Dialogo", True, GetType(String), TipoCampoDataGridView.CheckBox, True, True, True, TipoOrden.PorDefecto, True, True, CheckBoxConValoresHomologados:=True, CheckBoxValorHomologadoVerdadero:="Y", CheckBoxValorHomologadoFalso:="N")
        ' A failed load shows an error box: it is closed, so the wait below fails instead of hanging.
        AlAbrir(Of Form)(Sub(d) d.Close(), Function(f) f.Text = "Error")
        ' "Otra" is not a grid column; the check below shows the load drops it. DBNull in Dialogo
        ' must read as False.
        Dim tabla As New DataTable
        tabla.Columns.Add("Id", GetType(Long))
        tabla.Columns.Add("Estado", GetType(String))
        tabla.Columns.Add("Otra", GetType(String))
        tabla.Columns.Add("Dialogo", GetType(String))
        tabla.Rows.Add(7, "A", "x", "Y")
        tabla.Rows.Add(8, "I", "y", DBNull.Value)

        ' Total 2 matches the two rows, so both fit on one page.
        Esperar(grilla, Sub() grilla.DataSource(tabla, 2))

        Dim datos = grilla.BRIVIVIADatos.Datos
        Assert.Equal(2, grilla.BRIVIVIADataGridView.RowCount)
        Assert.Equal({"ACTIVO", "INACTIVO"}, datos.Select(Function(r) r("Estado").ToString()).ToArray())
        Assert.False(datos.Columns.Contains("Otra"))
        ' CBool works here because the check-box column holds values that convert to True and
        ' False.
        Assert.Equal({True, False}, datos.Select(Function(r) CBool(r("Dialogo"))).ToArray())
    End Sub

End Class
