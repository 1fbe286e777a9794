Imports TorreVo
Imports TorreVo.Controls

''' <summary>
''' A screen hosting the TorreVo grid the way ACSControl's query screens do: it defines the columns,
''' hands the grid one page of 300 people at a time, sorted as the grid asks, and answers the
''' add, edit and delete buttons.
''' </summary>
Public Class EjemploForm
    Inherits Form
    Implements CCLIDatagridControl

    ''' <summary>
    ''' Ordenar finds sort keys by property name, so these names must match the words used in the
    ''' sort string, such as "Nombre".
    ''' </summary>
    Public Class Persona
        Public Property Id As Long
        Public Property Nombre As String
        Public Property Ciudad As String
        Public Property Alta As Date
    End Class

    Private Shared ReadOnly Ciudades() As String = {"Quito", "Lima", "Bogotá", "Caracas", "La Paz"}
    ''' <summary>
    ''' For example, i = 1 gives (37 mod 300) + 1 = 38, so "Persona 038" in "Lima". Because 37 and
    ''' 300 share no factor, the names are a shuffled 001 to 300, and sorting by Nombre differs from
    ''' sorting by Id.
    ''' </summary>
    Private ReadOnly Personas As List(Of Persona) = Enumerable.Range(1, 300).Select(Function(i) New Persona With {
        .Id = i, .Nombre = "Persona " & ((i * 37) Mod 300 + 1).ToString("000"), .Ciudad = Ciudades(i Mod 5), .Alta = New Date(2024, 1, 1).AddDays(i)}).ToList()

    Private WithEvents Grilla As New BRIVIVIADatagridControl With {.Dock = DockStyle.Fill}

    Public Sub New()
        Text = "TorreVo - ejemplo"
        ClientSize = New Size(900, 600)
        Controls.Add(Grilla)
        Grilla.BRIVIVIATipoDeAdicion = BRIVIVIADatagridControl.TipoAdicion.EnFormulario
        Grilla.BRIVIVIATipoDeEdicion = BRIVIVIADatagridControl.TipoEdicion.EnFormulario
        ' Columns, combo details and buttons are set up in the constructor, but data is only
        ' loaded once the form is shown.
        LoadColumnas()
        LoadDetalleColumnasTipoComboBox()
        LoadBotonesPersonalizados()
    End Sub

    Protected Overrides Sub OnShown(ByVal e As EventArgs)
        MyBase.OnShown(e)
        LoadDatos(True)
    End Sub

    Public Sub LoadColumnas() Implements CCLIDatagridControl.LoadColumnas
        ' Id is the only column declared with TipoOrden.Ascendente. The other columns use
        ' PorDefecto.
        Grilla.AgregarColumnas("Id", "Id", True, GetType(Long), TipoCampoDataGridView.TextBox, True, True, False, TipoOrden.Ascendente, False, True)
        Grilla.AgregarColumnas("Nombre", "Nombre", True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.PorDefecto, True, False, 200)
        Grilla.AgregarColumnas("Ciudad", "Ciudad", True, GetType(String), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.PorDefecto, True, False, 150)
        Grilla.AgregarColumnas("Alta", "Alta", True, GetType(Date), TipoCampoDataGridView.TextBox, True, True, True, TipoOrden.PorDefecto, True, False, 150, Formato:="yyyy-MM-dd")
    End Sub

    ''' <summary>
    ''' No combo columns here, so the body is empty.
    ''' </summary>
    Public Sub LoadDetalleColumnasTipoComboBox() Implements CCLIDatagridControl.LoadDetalleColumnasTipoComboBox
    End Sub

    ''' <summary>
    ''' No custom buttons here, so the body is empty.
    ''' </summary>
    Public Sub LoadBotonesPersonalizados() Implements CCLIDatagridControl.LoadBotonesPersonalizados
    End Sub

    Public Sub LoadDatos(ByVal Initialize As Boolean) Implements CCLIDatagridControl.LoadDatos
        ' Sorting runs before Skip and Take, so each page is a slice of the fully sorted list
        ' rather than a page sorted on its own.
        Dim inicio As Integer = Grilla.BRIVIVIAPaginacionRegistroInicial(Initialize)
        Dim pagina = Ordenar(Personas, Grilla.BRIVIVIAOrdenamiento()).Skip(inicio).Take(Grilla.BRIVIVIAPaginacionCantidadRegistros).ToList()
        ' The count of the whole list, not the page, is passed, so it drops after a deletion.
        Grilla.DataSource(pagina, Personas.Count)
    End Sub

    ''' <summary>
    ''' Applies a sort string such as "Nombre Desc,Id Asc", as a query with an ORDER BY would.
    ''' </summary>
    Private Shared Function Ordenar(ByVal lista As IEnumerable(Of Persona), ByVal orden As String) As IEnumerable(Of Persona)
        Dim resultado As IOrderedEnumerable(Of Persona) = Nothing
        ' Empty parts are skipped. An empty sort string leaves resultado as Nothing, and the list
        ' comes back unsorted.
        For Each parte As String In orden.Split(","c).Where(Function(p) p.Trim() <> "")
            Dim campos() As String = parte.Trim().Split(" "c)
            ' The first word must match a Persona property name exactly, because GetProperty is
            ' case-sensitive.
            Dim propiedad = GetType(Persona).GetProperty(campos(0))
            ' Keys are boxed, and the default Object comparer orders them through their own
            ' IComparable, whether Long, String or Date.
            Dim clave As Func(Of Persona, Object) = Function(p) propiedad.GetValue(p)
            ' Anything except "Desc", including "Asc" or a missing second word, sorts ascending.
            ' For example, "Nombre Desc,Id Asc" sorts by descending Nombre, then by ascending Id.
            Dim descendente As Boolean = campos.Length > 1 AndAlso campos(1).Equals("Desc", StringComparison.OrdinalIgnoreCase)
            If resultado Is Nothing Then
                resultado = If(descendente, lista.OrderByDescending(clave), lista.OrderBy(clave))
            Else
                ' Later parts only break ties left by the earlier ones.
                resultado = If(descendente, resultado.ThenByDescending(clave), resultado.ThenBy(clave))
            End If
        Next
        Return If(resultado, lista)
    End Function

    Private Sub Grilla_BRIVIVIAConsultarDatos(ByVal dtgControl As BRIVIVIADatagridControl) Handles Grilla.BRIVIVIAConsultarDatos
        ' False keeps the grid's paging position instead of restarting at the first record.
        LoadDatos(False)
    End Sub

    Private Sub Grilla_BRIVIVIAAbrirFormularioDeAdicion() Handles Grilla.BRIVIVIAAbrirFormularioDeAdicion
        MessageBox.Show("Aquí se abriría el formulario para agregar una persona.", Text)
    End Sub

    Private Sub Grilla_BRIVIVIAAbrirFormularioDeEdicion(ByVal Row As DataRow, ByVal CurrentCell As DataGridViewCell) Handles Grilla.BRIVIVIAAbrirFormularioDeEdicion
        MessageBox.Show("Editar " & Row("Nombre").ToString(), Text)
    End Sub

    Private Sub Grilla_BRIVIVIAEliminarFila(ByVal Row As DataRow, ByVal CurrentCell As DataGridViewCell) Handles Grilla.BRIVIVIAEliminarFila
        If MessageBox.Show("¿Eliminar " & Row("Nombre").ToString() & "?", Text, MessageBoxButtons.YesNo) = DialogResult.Yes Then
            ' Removes the person by Id from the full list, then reloads the current page so the
            ' data and the total reflect the deletion.
            Personas.RemoveAll(Function(p) p.Id = CLng(Row("Id")))
            LoadDatos(False)
        End If
    End Sub

End Class

Module Program
    ''' <summary>
    ''' Windows Forms needs a single-threaded apartment for OLE features such as the file dialogs.
    ''' </summary>
    <STAThread>
    Sub Main()
        Application.EnableVisualStyles()
        Application.Run(New EjemploForm())
    End Sub
End Module
