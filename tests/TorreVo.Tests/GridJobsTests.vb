Imports System.Drawing
Imports System.IO
Imports System.Reflection
Imports TorreVo
Imports TorreVo.Controls
Imports Xunit

''' <summary>
''' The grid's own jobs, each started from its toolbar, status bar or column header as a user would,
''' with its dialog answered once it opens.
''' </summary>
Partial Public Class BRIVIVIADatagridControlTests

    ''' <summary>
    ''' Five people: odd Ids live in Lima, even Ids in Quito; each joined on 2024-01-0{Id}.
    ''' </summary>
    Private Shared Function GrillaConCiudades() As BRIVIVIADatagridControl
        Dim grilla = NuevaGrilla()
        ' The tests read the grid's columns as Id, Nombre, Ciudad, Alta, so the indexes Filtrar
        ' takes are 0 for Id, 2 for Ciudad and 3 for Alta; the last two columns are the ones added
        ' here.
        grilla.AgregarColumnas("Ciudad", "Ciudad", True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.PorDefecto, True, True)
        grilla.AgregarColumnas("Alta", "Alta", True, GetType(Date), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.PorDefecto, True, True)
        Dim tabla As New DataTable
        tabla.Columns.Add("Id", GetType(Long))
        tabla.Columns.Add("Nombre", GetType(String))
        tabla.Columns.Add("Ciudad", GetType(String))
        tabla.Columns.Add("Alta", GetType(Date))
        For i As Integer = 1 To 5
            ' Odd i goes to Lima and even i to Quito, so Lima holds Ids 1, 3 and 5 (three rows, Id
            ' sum 9) and Quito holds 2 and 4 (two rows, Id sum 6); the tests below count on these
            ' figures.
            tabla.Rows.Add(i, "N" & i, If(i Mod 2 = 1, "Lima", "Quito"), New Date(2024, 1, i))
        Next
        ' Each test calls this for a fresh grid holding the same five rows, so no filter, order,
        ' grouping or total carries over from one test to the next.
        Esperar(grilla, Sub() grilla.DataSource(tabla, 5))
        Return grilla
    End Function

    ''' <summary>
    ''' Runs Accion on the first open form of type T (that Cual accepts) once it shows.
    ''' </summary>
    Private Shared Sub AlAbrir(Of T As Form)(ByVal Accion As Action(Of T), Optional ByVal Cual As Func(Of T, Boolean) = Nothing)
        ' A Windows Forms timer ticks on the UI thread, and a modal dialog pumps messages while it
        ' is open. So the handler has to be armed before the click that opens the dialog, because
        ' that click does not return until the dialog closes. The timer polls every 100 ms until a
        ' matching form appears.
        Dim reloj As New Windows.Forms.Timer With {.Interval = 100}
        AddHandler reloj.Tick, Sub()
                                   ' When Cual is Nothing, the first open form of type T is taken.
                                   ' With T as plain Form, Cual is the only thing that tells the
                                   ' wanted dialog apart from the other open forms.
                                   Dim dialogo = Application.OpenForms.OfType(Of T)().FirstOrDefault(Function(f) Cual Is Nothing OrElse Cual(f))
                                   If dialogo IsNot Nothing Then
                                       ' The timer stops before Accion runs, so a form that stays
                                       ' open is not handled a second time on the next tick.
                                       reloj.Stop()
                                       Accion(dialogo)
                                   End If
                               End Sub
        reloj.Start()
    End Sub

    ''' <summary>
    ''' Only the dialog's direct controls are searched, and the caption must match exactly; First
    ''' throws when no button has that text.
    ''' </summary>
    Private Shared Sub Pulsar(ByVal Dialogo As Form, ByVal Texto As String)
        Dialogo.Controls.OfType(Of Button)().First(Function(b) b.Text = Texto).PerformClick()
    End Sub

    ''' <summary>
    ''' A row index of -1 marks the column header. The protected OnColumnHeaderMouseClick is called
    ''' by reflection, which raises the same header-click handling as a real left click at 5,5.
    ''' </summary>
    Private Shared Sub ClicEnEncabezado(ByVal Grilla As BRIVIVIADatagridControl, ByVal Columna As Integer)
        Dim clic As New DataGridViewCellMouseEventArgs(Columna, -1, 5, 5, New MouseEventArgs(MouseButtons.Left, 1, 5, 5, 0))
        GetType(DataGridView).GetMethod("OnColumnHeaderMouseClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(Grilla.BRIVIVIADataGridView, {clic})
    End Sub

    ''' <summary>
    ''' Leaves unchecked, in the header's filter dialog of the column, the values given, and accepts.
    ''' </summary>
    Private Shared Sub Filtrar(ByVal Grilla As BRIVIVIADatagridControl, ByVal Columna As Integer, ByVal ParamArray Quitar() As String)
        ' The handler is armed first because the header click opens the filter dialog and waits on
        ' it. Each value is looked up by its text in the list; a value that is not there gives
        ' index -1, and SetItemChecked throws on that.
        AlAbrir(Of BRIVIVIADatagridControlFiltrosEnColumnasDialog)(Sub(d)
                                                                       Dim valores = d.Controls.OfType(Of CheckedListBox)().First()
                                                                       For Each valor In Quitar
                                                                           valores.SetItemChecked(valores.Items.IndexOf(valor), False)
                                                                       Next
                                                                       Pulsar(d, "Aceptar")
                                                                   End Sub)
        ClicEnEncabezado(Grilla, Columna)
    End Sub

    Private Shared Function IdsMostrados(ByVal Grilla As BRIVIVIADatagridControl) As Long()
        ' Rows are read in display order. The tests count on filtered-out rows being absent from
        ' Rows, and on Id being Long-convertible.
        Return Grilla.BRIVIVIADataGridView.Rows.Cast(Of DataGridViewRow).Select(Function(f) CLng(f.Cells("Id").Value)).ToArray()
    End Function

    Private Shared Function MenuVer(ByVal Grilla As BRIVIVIADatagridControl) As ToolStripDropDownButton
        ' The toolbar item is looked up by its key; the cast throws if it is not a drop-down
        ' button.
        Return CType(Grilla.BRIVIVIAToolBarr.Items("btnVer"), ToolStripDropDownButton)
    End Function

    <Fact>
    Public Sub FiltroEnColumna_MuestraSoloLosValoresMarcadosYVerFiltroLoDice()
        Dim grilla = GrillaConCiudades()
        ' Unchecking Quito in the Ciudad column leaves only the Lima rows 1, 3 and 5.
        Filtrar(grilla, 2, "Quito")
        Assert.Equal(New Long() {1, 3, 5}, IdsMostrados(grilla))

        Dim texto As String = Nothing
        ' The dialog's first text box is read before the dialog is closed, so that the click below
        ' can return.
        AlAbrir(Of BRIVIVIADatagridControlVisualizarFiltroDialog)(Sub(d)
                                                                      texto = d.Controls.OfType(Of TextBox)().First().Text
                                                                      d.Close()
                                                                  End Sub)
        ' The filter menu is the first drop-down button on the grid's status strip.
        Dim filtro = grilla.Controls.OfType(Of StatusStrip)().First().Items.OfType(Of ToolStripDropDownButton)().First()
        filtro.DropDownItems("VerFiltroToolStripMenuItem").PerformClick()
        ' The expected text is a readable summary, a blank line, then the filter expression with
        ' the column in brackets and an IN list of the values still checked, here only Lima.
        Assert.Equal("Ciudad: Lima" & Environment.NewLine & Environment.NewLine & "[Ciudad] IN ('Lima')", texto)
    End Sub

    <Fact>
    Public Sub FiltrosDeVariasColumnas_SeSumanYSeBorran()
        Dim grilla = GrillaConCiudades()
        ' Numbers and dates are compared as such: Id 4 and the day of Id 2 leave 1, 3 and 5.
        Filtrar(grilla, 0, "4")
        ' The date text comes from the current culture's ToString, which has to match how the
        ' value is listed in the dialog for IndexOf to find it.
        Filtrar(grilla, 3, New Date(2024, 1, 2).ToString())
        Assert.Equal(New Long() {1, 3, 5}, IdsMostrados(grilla))

        ' BorrarFiltros removes both column filters at once, bringing back all five rows.
        grilla.BorrarFiltros()
        Assert.Equal(5, IdsMostrados(grilla).Length)
    End Sub

    <Fact>
    Public Sub SeleccionarColumnas_OcultaLasDesmarcadas()
        Dim grilla = GrillaConCiudades()
        AlAbrir(Of BRIVIVIADatagridControlSeleccionarColumnasDialog)(Sub(d)
                                                                         Dim columnas = d.Controls.OfType(Of CheckedListBox)().First()
                                                                         ' Nombre is the only column unchecked; the others
                                                                         ' stay as the dialog opened them.
                                                                         columnas.SetItemChecked(columnas.Items.IndexOf("Nombre"), False)
                                                                         Pulsar(d, "Aceptar")
                                                                     End Sub)
        ' From the grid's context menu, like "Ver > Columnas > Seleccionar...": the grouped list follows too.
        grilla.BRIVIVIAMenu.Items("MitSeleccionarColumnas").PerformClick()

        ' Columns are read in collection order, so the assertion checks both which columns are
        ' visible and their order.
        Dim visibles = grilla.BRIVIVIADataGridView.Columns.Cast(Of DataGridViewColumn).Where(Function(c) c.Visible).Select(Function(c) c.Name)
        Assert.Equal({"Id", "Ciudad", "Alta"}, visibles.ToArray())
        Assert.Equal({"Id", "Ciudad", "Alta"}, grilla.BRIVIVIAListview.Columns.Cast(Of ColumnHeader).Select(Function(c) c.Name).ToArray())
    End Sub

    <Fact>
    Public Sub Ordenamiento_ConsultaConLasColumnasEnOrden()
        Dim grilla = GrillaConCiudades()
        Dim ordenes As New List(Of String)
        ' Every BRIVIVIAConsultarDatos raise records the sort text. Expecting exactly one entry
        ' proves that accepting the dialog queries once.
        AddHandler grilla.BRIVIVIAConsultarDatos, Sub(g) ordenes.Add(g.BRIVIVIAOrdenamiento())
        AlAbrir(Of BRIVIVIADatagridControlOrdenamientoDialog)(Sub(d)
                                                                  Dim disponibles = d.Controls.OfType(Of ListBox)().First()
                                                                  Dim ordenadas = d.Controls.OfType(Of ListBox)().Last()
                                                                  disponibles.SelectedIndex = disponibles.Items.IndexOf("Ciudad")
                                                                  ' Ciudad is moved first and Id second, so in the
                                                                  ' ordered list Ciudad sits at index 0 and Id at
                                                                  ' index 1.
                                                                  Pulsar(d, ">")
                                                                  disponibles.SelectedIndex = disponibles.Items.IndexOf("Id")
                                                                  Pulsar(d, ">")
                                                                  ' Only Id, at index 1, is toggled, so Ciudad keeps
                                                                  ' the ascending default; the result joins the terms
                                                                  ' with a comma and no space.
                                                                  ordenadas.SelectedIndex = 1
                                                                  Pulsar(d, "Asc/Desc")
                                                                  Pulsar(d, "Aceptar")
                                                              End Sub)
        MenuVer(grilla).DropDownItems("btnOrdenamiento").PerformClick()

        Assert.Equal(New String() {"Ciudad Asc,Id Desc"}, ordenes.ToArray())
    End Sub

    <Fact>
    Public Sub AgruparYTotalizar_SumaCadaGrupoEnLaLista()
        Dim grilla = GrillaConCiudades()
        ' The grouping menu is filled when "Ver" opens.
        MenuVer(grilla).PerformClick()
        Dim agrupar = CType(MenuVer(grilla).DropDownItems("btnAgrupamiento"), ToolStripMenuItem)
        agrupar.DropDownItems("Ciudad").PerformClick()
        ' Ver is opened again so the grouping menu is refilled before Totalizar is clicked.
        MenuVer(grilla).PerformClick()
        AlAbrir(Of BRIVIVIADatagridControlSeleccionarColumnasTotalesDialog)(Sub(d)
                                                                                Dim columnas = d.Controls.OfType(Of CheckedListBox)().First()
                                                                                ' Id is the column summed in each group.
                                                                                columnas.SetItemChecked(columnas.Items.IndexOf("Id"), True)
                                                                                Pulsar(d, "Aceptar")
                                                                            End Sub)
        agrupar.DropDownItems("Totalizar").PerformClick()

        Dim lista = grilla.BRIVIVIAListview
        ' The groups are expected in this order, Quito before Lima.
        Assert.Equal({"Ciudad: Quito", "Ciudad: Lima"}, lista.Groups.Cast(Of ListViewGroup).Select(Function(g) g.Header).ToArray())
        ' Total rows are told apart from data rows by having no Tag, and each is labelled with its
        ' group header. The strings are sorted so the check does not depend on where the totals
        ' sit in the list.
        Dim totales = lista.Items.Cast(Of ListViewItem).Where(Function(i) i.Tag Is Nothing).Select(Function(i) i.Group.Header & " " & i.Text)
        ' Lima sums 1 + 3 + 5 = 9 over 3 rows; Quito sums 2 + 4 = 6 over 2 rows.
        Assert.Equal({"Ciudad: Lima 9", "Ciudad: Lima Total: 3", "Ciudad: Quito 6", "Ciudad: Quito Total: 2"}, totales.OrderBy(Function(t) t).ToArray())
    End Sub

    <Fact>
    Public Sub AgruparOtraVez_LlevaCadaFilaYSuTotalAlGrupoNuevo()
        Dim grilla = GrillaConCiudades()
        Dim errores As New List(Of Form)
        ' Any form titled "Error" is recorded and closed, so it cannot block the regrouping. The
        ' list must stay empty for the test to pass.
        AlAbrir(Of Form)(Sub(d)
                             errores.Add(d)
                             d.Close()
                         End Sub, Function(f) f.Text = "Error")
        MenuVer(grilla).PerformClick()
        Dim agrupar = CType(MenuVer(grilla).DropDownItems("btnAgrupamiento"), ToolStripMenuItem)
        agrupar.DropDownItems("Ciudad").PerformClick()
        MenuVer(grilla).PerformClick()
        AlAbrir(Of BRIVIVIADatagridControlSeleccionarColumnasTotalesDialog)(Sub(d)
                                                                                Dim columnas = d.Controls.OfType(Of CheckedListBox)().First()
                                                                                columnas.SetItemChecked(columnas.Items.IndexOf("Id"), True)
                                                                                Pulsar(d, "Aceptar")
                                                                            End Sub)
        agrupar.DropDownItems("Totalizar").PerformClick()
        MenuVer(grilla).PerformClick()
        ' Regrouping by Nombre happens while the Ciudad totals are still in the list.
        agrupar.DropDownItems("Nombre").PerformClick()

        Assert.Empty(errores)
        ' Each name is a group of its own row, its count and its Id as the sum.
        For Each g In grilla.BRIVIVIAListview.Groups.Cast(Of ListViewGroup).Where(Function(x) x.Items.Count > 0)
            ' A header such as "Nombre: N3" yields "3", which is the expected Id, sum and sorted
            ' item text for that group alongside "Total: 1".
            Dim id = g.Header.Substring("Nombre: N".Length)
            Assert.Equal({id, id, "Total: 1"}, g.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).OrderBy(Function(t) t).ToArray())
        Next
    End Sub

    <Fact>
    Public Sub Grafico_UnaBarraPorValorTanAltaComoSusFilas()
        Dim grilla = GrillaConCiudades()
        Dim colores As New List(Of Color)
        AlAbrir(Of BRIVIVIADatagridControlGraficarDialog)(Sub(d)
                                                              Dim columna = d.Controls.OfType(Of ComboBox)().First()
                                                              ' Choosing Ciudad draws one bar per city. The panel
                                                              ' is then copied to a bitmap so its pixels can be
                                                              ' read.
                                                              columna.SelectedIndex = columna.Items.IndexOf("Ciudad")
                                                              Dim grafico = d.Controls.OfType(Of Panel)().First()
                                                              Using imagen As New Bitmap(grafico.Width, grafico.Height)
                                                                  grafico.DrawToBitmap(imagen, New Rectangle(Point.Empty, grafico.Size))
                                                                  ' Lima (3 rows) on the left reaches the top; Quito (2) two thirds up.
                                                                  For Each punto In {New Point(grafico.Width \ 4, 40), New Point(grafico.Width * 3 \ 4, 40), New Point(grafico.Width * 3 \ 4, grafico.Height - 60)}
                                                                      colores.Add(imagen.GetPixel(punto.X, punto.Y))
                                                                  Next
                                                              End Using
                                                              d.Close()
                                                          End Sub)
        ' The click opens the chart dialog, and the armed handler samples it and closes it.
        grilla.BRIVIVIABotonGrafico.PerformClick()

        Assert.Equal({Color.SteelBlue.ToArgb(), Color.White.ToArgb(), Color.SteelBlue.ToArgb()}, colores.Select(Function(c) c.ToArgb()).ToArray())
    End Sub

    <Fact>
    Public Sub ExportarExcel_EscribeLasFilasYColumnasMostradas()
        Dim grilla = GrillaConCiudades()
        grilla.BRIVIVIAVisualizarArchivoDeExcel = False
        ' The Quito filter and the hidden Nombre column together shape what the export should
        ' contain.
        Filtrar(grilla, 2, "Quito")
        grilla.BRIVIVIADataGridView.Columns("Nombre").Visible = False
        ' A new GUID names the file, so separate runs never share one; the file is deleted once it
        ' has been read.
        Dim archivo As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xml")
        ' Mono's own save dialog: the file name goes in its name box.
        AlAbrir(Of Form)(Sub(d)
                             ' The name box is found anywhere in the nested controls by its
                             ' default text, "Datos.xml", and replaced with the full temp path
                             ' before the accept button is pressed.
                             Dim nombre = LosControles(d).OfType(Of ComboBox)().First(Function(c) c.Text = "Datos.xml")
                             nombre.Text = archivo
                             CType(d.AcceptButton, Button).PerformClick()
                         End Sub, Function(f) LosControles(f).OfType(Of ComboBox)().Any(Function(c) c.Text = "Datos.xml"))
        grilla.BRIVIVIAExportar.PerformClick()

        ' Rows and cells are read in the SpreadsheetML namespace; each row becomes its Data values
        ' joined with "|".
        Dim ss As XNamespace = "urn:schemas-microsoft-com:office:spreadsheet"
        Dim filas = XDocument.Load(archivo).Descendants(ss + "Row").Select(Function(f) String.Join("|", f.Descendants(ss + "Data").Select(Function(c) c.Value)))
        File.Delete(archivo)
        ' Only the header and the three Lima rows are written, without Nombre, and dates appear as
        ' ISO date-time text.
        Assert.Equal({"Id|Ciudad|Alta", "1|Lima|2024-01-01T00:00:00", "3|Lima|2024-01-03T00:00:00", "5|Lima|2024-01-05T00:00:00"}, filas.ToArray())
    End Sub

    Private Shared Function LosControles(ByVal Control As Control) As IEnumerable(Of Control)
        ' Walks the tree depth first, giving each control before its own descendants, so controls
        ' nested inside panels or containers are reached too.
        Return Control.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(LosControles(c)))
    End Function

End Class
