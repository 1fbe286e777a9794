Imports System.Reflection
Imports System.Threading
Imports System.Windows.Forms
Imports ACSControl
Imports Xunit

''' <summary>
''' Drives the screens as a user does, on the test thread (under Xvfb): logs in as admin at Sede
''' Principal, answers every message box with its first button (Yes or OK) keeping its text, and does
''' what a test asks on a window once that window is ready.
''' </summary>
Friend Module Pantallas
    Public ReadOnly Mensajes As New List(Of String)
    Private ReadOnly Pendientes As New List(Of Tuple(Of Func(Of Form, Boolean), System.Action(Of Form)))
    Private Reloj As System.Windows.Forms.Timer

    Public Sub Ingresar()
        SynchronizationContext.SetSynchronizationContext(New WindowsFormsSynchronizationContext())
        Dim ctx As New SecurityContext
        Using Context As New AcsContext
            ctx.Login("admin", "admin", New TmtnBranchesDao(Context).GetList(1).Single(Function(b) b.BRC_NAME = "Sede Principal"))
        End Using
        References.ctx = ctx
        Mensajes.Clear()
        Pendientes.Clear()
        If Reloj IsNot Nothing Then Reloj.Dispose()
        Reloj = New System.Windows.Forms.Timer With {.Interval = 50}
        AddHandler Reloj.Tick, AddressOf Atender
        Reloj.Start()
    End Sub

    ''' <summary>Stops answering message boxes, so the tests of other screens see their own.</summary>
    Public Sub Terminar()
        If Reloj IsNot Nothing Then Reloj.Dispose()
        Reloj = Nothing
        Pendientes.Clear()
    End Sub

    Private Sub Atender(sender As Object, e As EventArgs)
        For Each f In Application.OpenForms.Cast(Of Form)().ToList()
            If f.GetType().Name = "MessageBoxForm" AndAlso f.Visible Then
                Mensajes.Add(CStr(f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(f)))
                f.Controls.OfType(Of Button)().First().PerformClick()
                Return
            End If
            For Each p In Pendientes.ToList()
                If f.Visible AndAlso p.Item1(f) Then
                    Pendientes.Remove(p)
                    f.BeginInvoke(p.Item2, f)
                    Return
                End If
            Next
        Next
    End Sub

    ''' <summary>Does Accion on the next window of type T once Listo says it is ready (e.g. a modal dialog).</summary>
    Public Sub AlAbrir(Of T As Form)(Listo As Func(Of T, Boolean), Accion As System.Action(Of T))
        Pendientes.Add(Tuple.Create(Of Func(Of Form, Boolean), System.Action(Of Form))(Function(f) TypeOf f Is T AndAlso Listo(CType(f, T)), Sub(f) Accion(CType(f, T))))
    End Sub

    Public Sub Esperar(Condicion As Func(Of Boolean), Que As String)
        Dim limite = Date.Now.AddSeconds(30)
        While Not Condicion() AndAlso Date.Now < limite
            Application.DoEvents()
            Thread.Sleep(10)
        End While
        Assert.True(Condicion(), "no llegó: " & Que)
    End Sub

    Public Function Ctl(Of T As Control)(f As Control, Nombre As String) As T
        Return CType(f.Controls.Find(Nombre, True).Single(), T)
    End Function

    Public Function Abierto(Of T As Form)() As T
        Esperar(Function() Application.OpenForms.OfType(Of T)().Any(), GetType(T).Name)
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function

    Public Function Grilla(f As Form) As TorreVo.BRIVIVIADatagridControl
        Return Ctl(Of TorreVo.BRIVIVIADatagridControl)(f, "BRIVIVIADatagridControl1")
    End Function

    ''' <summary>Runs Accion (a search, a delete...) and waits until the grid has loaded the page it asked for.</summary>
    Public Sub Cargar(f As Form, Accion As System.Action)
        Dim g = Grilla(f)
        Dim listo = False
        Dim alTerminar As TorreVo.BRIVIVIADatagridControl.BRIVIVIABackgroundWorkerRunWorkerCompletedEventHandler = Sub(s, e) listo = True
        AddHandler g.BRIVIVIABackgroundWorkerRunWorkerCompleted, alTerminar
        Accion()
        Esperar(Function() listo, "la grilla")
        Application.DoEvents()
        RemoveHandler g.BRIVIVIABackgroundWorkerRunWorkerCompleted, alTerminar
    End Sub

    Public Sub Buscar(f As Form)
        Esperar(Function() Ctl(Of Button)(f, "BtnSearch").Enabled, "las listas")
        Cargar(f, Sub() Ctl(Of Button)(f, "BtnSearch").PerformClick())
    End Sub

    Public Function Columna(f As Form, Nombre As String) As List(Of String)
        Return Grilla(f).BRIVIVIADataGridView.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CType(r.DataBoundItem, DataRowView).Row(Nombre).ToString()).ToList()
    End Function

    ''' <summary>Makes current the grid row whose Columna holds Valor, then presses the grid's toolbar item Boton.</summary>
    Public Sub Pulsar(f As Form, Columna As String, Valor As Object, Boton As String)
        Dim dgv = Grilla(f).BRIVIVIADataGridView
        Dim fila = dgv.Rows.Cast(Of DataGridViewRow)().First(Function(r) CType(r.DataBoundItem, DataRowView).Row(Columna).ToString() = Valor.ToString())
        dgv.CurrentCell = fila.Cells.Cast(Of DataGridViewCell)().First(Function(c) c.Visible)
        Dim barra = Grilla(f).BRIVIVIAToolBarr
        Dim item = barra.Items.Find(Boton, True).FirstOrDefault()
        If item Is Nothing Then item = barra.Items.OfType(Of ToolStripDropDownButton)().SelectMany(Function(b) b.DropDownItems.Cast(Of ToolStripItem)()).First(Function(i) i.Name = Boton)
        item.PerformClick()
    End Sub

    Public Function Abrir(Of T As Form)(f As T) As T
        f.Show()
        Application.DoEvents()
        Return f
    End Function
End Module

''' <summary>Menu items and sync flows from their query screens: search, add, edit, delete.</summary>
Public Class MenuSyncTests
    Implements IDisposable

    Public Sub Dispose() Implements IDisposable.Dispose
        Terminar()
    End Sub

    Private Shared Function NuevoItem(Raiz As Long?) As TMTN_MENU_ITEMS
        Using Context As New AcsContext
            Dim Item As New TMTN_MENU_ITEMS With {.MIT_NAME = "Prueba " & DateTime.Now.Ticks, .MIT_TYPE_ID = 1, .MIT_SEQUENCE = 399,
                                                 .MIT_ROOT_ID = Raiz, .MIT_SHOWDIALOG = "Y"}
            Call New TmtnMenuItemsDao(Context).Create(Item, "admin")
            Context.SaveChanges()
            Return Item
        End Using
    End Function

    <Fact>
    Public Sub MenuItemsAreSearchedByTheirParent()
        Ingresar()
        Dim q = Abrir(New QueryMenuItemsForm)
        q.TxtRoot.Text = "3"
        Buscar(q)
        Dim Nombres = Columna(q, "MIT_NAME")
        Assert.Equal({"Registros de vehículos", "Vehículos", "Vehículos en instalación"}, Nombres.Where(Function(n) Not n.StartsWith("Prueba")))
        Assert.Equal(Nombres.OrderBy(Function(n) n, StringComparer.Ordinal), Nombres)
        Assert.All(Columna(q, "MIT_ROOT_ID"), Sub(r) Assert.Equal("3", r))
        Assert.Equal(Nombres.Count, Grilla(q).CantidadTotalFilasEstimadas)
        q.Close()
    End Sub

    <Fact>
    Public Sub AnAddedMenuItemIsInTheNextLoginsMenu()
        Ingresar()
        Dim q = Abrir(New QueryMenuItemsForm)
        Grilla(q).BRIVIVIAToolBarr.Items("btnAgregar").PerformClick()
        Dim f = Abierto(Of CreateEditMenuItemsForm)()
        Dim Nombre = "Prueba placas " & DateTime.Now.Ticks
        f.TxtName.Text = Nombre
        f.TxtResource.Text = "QueryVehiclesForm"
        f.CmbType1.SelectedValue = 1L
        f.TxtRoot.Text = "3"
        f.TxtSequence.Text = "304"
        f.BtnSave.PerformClick()
        f.Close()

        Dim Menu = New SecureService().TmtnMenuItemsGetList()
        Dim Item = Menu.Single(Function(i) i.MIT_NAME = Nombre)
        Assert.Equal({3L, 304L}, {Item.MIT_ROOT_ID.Value, Item.MIT_SEQUENCE})
        Assert.Equal("ToolStripMenuItem", Item.TMTN_MENUITEM_TYPES.MIT_NAME)
        Db.Scalar("UPDATE TMTN_MENU_ITEMS SET MIT_DELETED = 'Y' WHERE MIT_ID = :P0", Item.MIT_ID)
        q.Close()
    End Sub

    <Fact>
    Public Sub ATopLevelItemIsEditedAndStaysOnTop()
        Dim Item = NuevoItem(Nothing)
        Ingresar()
        Dim q = Abrir(New QueryMenuItemsForm)
        q.TxtName.Text = Item.MIT_NAME
        Buscar(q)
        Pulsar(q, "MIT_ID", Item.MIT_ID, "btnEditar")
        Dim f = Abierto(Of CreateEditMenuItemsForm)()
        Assert.Equal(Item.MIT_NAME, f.TxtName.Text)
        Assert.Equal("0", f.TxtRoot.Text)
        Assert.True(f.ChkDialog.Checked)
        f.TxtName.Text = Item.MIT_NAME & " editado"
        f.BtnSave.PerformClick()

        Assert.Equal(2, Mensajes.Count)
        Assert.Equal(Item.MIT_NAME & " editado", Db.Scalar("SELECT MIT_NAME FROM TMTN_MENU_ITEMS WHERE MIT_ID = :P0", Item.MIT_ID))
        Assert.Equal(0L, CLng(Db.Scalar("SELECT COALESCE(MIT_ROOT_ID, 0) FROM TMTN_MENU_ITEMS WHERE MIT_ID = :P0", Item.MIT_ID)))
        Assert.Equal(1L, CLng(Db.Scalar("SELECT MIT_TYPE_ID FROM TMTN_MENU_ITEMS WHERE MIT_ID = :P0", Item.MIT_ID)))
        Assert.Equal("Y", Db.Scalar("SELECT MIT_SHOWDIALOG FROM TMTN_MENU_ITEMS WHERE MIT_ID = :P0", Item.MIT_ID))
        Db.Scalar("UPDATE TMTN_MENU_ITEMS SET MIT_DELETED = 'Y' WHERE MIT_ID = :P0", Item.MIT_ID)
        q.Close()
    End Sub

    <Fact>
    Public Sub ADeletedMenuItemLeavesTheMenu()
        Dim Item = NuevoItem(3)
        Ingresar()
        Dim q = Abrir(New QueryMenuItemsForm)
        q.TxtName.Text = Item.MIT_NAME
        Buscar(q)
        Cargar(q, Sub() Pulsar(q, "MIT_ID", Item.MIT_ID, "btnEliminar"))
        Assert.Empty(Columna(q, "MIT_ID"))
        Assert.DoesNotContain(New SecureService().TmtnMenuItemsGetList(), Function(i) i.MIT_ID = Item.MIT_ID)
        q.Close()
    End Sub

    <Fact>
    Public Sub SyncFlowsAreSearchedByPartOfTheirName()
        Dim Id = NuevoFlujo("Lector porteria " & DateTime.Now.Ticks)
        Ingresar()
        Dim q = Abrir(New QuerySyncFlowForm)
        q.TxtName.Text = "PORTERIA"
        Buscar(q)
        Assert.Contains(Id.ToString(), Columna(q, "SFW_ID"))
        Assert.All(Columna(q, "SFW_NAME"), Sub(n) Assert.Contains("porteria", n))
        q.Close()
    End Sub

    Private Shared Function NuevoFlujo(Nombre As String) As Long
        Using Context As New AcsContext
            Dim Flujo As New TMTN_SYNC_FLOW With {.SFW_NAME = Nombre, .SFW_LOCALHOST_UID = "OTRA-MAQUINA", .SFW_HOSTNAME = "127.0.0.1",
                                                 .SFW_PORT = "13306", .SFW_SERVICE_NAME = "acsreader", .SFW_ENABLED = "Y"}
            Call New TmtnSyncFlowDao(Context).Create(Flujo, "admin")
            Context.SaveChanges()
            Return Flujo.SFW_ID
        End Using
    End Function

    <Fact>
    Public Sub AnAddedSyncFlowIsForThisMachine()
        Ingresar()
        Dim q = Abrir(New QuerySyncFlowForm)
        Grilla(q).BRIVIVIAToolBarr.Items("btnAgregar").PerformClick()
        Dim f = Abierto(Of CreateEditSyncFlowForm)()
        Dim Nombre = "Lector bodega " & DateTime.Now.Ticks
        f.TxtName.Text = Nombre
        f.TxtUID.Text = New Win32_Id().MachineId(False)
        f.TxtHost.Text = "127.0.0.1"
        f.TxtPort.Text = "13306"
        f.TxtServiceName.Text = "acsreader"
        f.ChkEnabled.Checked = True
        f.BtnSave.PerformClick()
        f.Close()

        Using Context As New AcsContext
            Dim Flujo = Context.TMTN_SYNC_FLOW.Single(Function(s) s.SFW_NAME = Nombre)
            Assert.Equal(New Win32_Id().MachineId(False), Flujo.SFW_LOCALHOST_UID)
            Assert.Equal({"13306", "acsreader", "Y", "ACSREADER"}, {Flujo.SFW_PORT, Flujo.SFW_SERVICE_NAME, Flujo.SFW_ENABLED, Flujo.SFW_USERNAME})
        End Using
        q.Close()
    End Sub

    <Fact>
    Public Sub AnEditedSyncFlowKeepsEveryFieldTyped()
        Dim Nombre = "Lector sur " & DateTime.Now.Ticks
        Dim Id = NuevoFlujo(Nombre)
        Ingresar()
        Dim q = Abrir(New QuerySyncFlowForm)
        q.TxtName.Text = Nombre
        Buscar(q)
        Pulsar(q, "SFW_ID", Id, "btnEditar")
        Dim f = Abierto(Of CreateEditSyncFlowForm)()
        Assert.Equal("13306", f.TxtPort.Text)
        Assert.True(f.ChkEnabled.Checked)
        f.TxtHost.Text = "localhost"
        f.TxtPort.Text = "3306"
        f.TxtServiceName.Text = "acsreader2"
        f.BtnSave.PerformClick()

        Using Context As New AcsContext
            Dim Flujo = Context.TMTN_SYNC_FLOW.Find(Id)
            Assert.Equal({"localhost", "3306", "acsreader2", "Y"}, {Flujo.SFW_HOSTNAME, Flujo.SFW_PORT, Flujo.SFW_SERVICE_NAME, Flujo.SFW_ENABLED})
        End Using
        q.Close()
    End Sub

    <Fact>
    Public Sub ADeletedSyncFlowLeavesTheList()
        Dim Nombre = "Lector norte " & DateTime.Now.Ticks
        Dim Id = NuevoFlujo(Nombre)
        Ingresar()
        Dim q = Abrir(New QuerySyncFlowForm)
        q.TxtName.Text = Nombre
        Buscar(q)
        Cargar(q, Sub() Pulsar(q, "SFW_ID", Id, "btnEliminar"))
        Assert.Empty(Columna(q, "SFW_ID"))
        Assert.Equal("Y", Db.Scalar("SELECT SFW_DELETED FROM TMTN_SYNC_FLOW WHERE SFW_ID = :P0", Id))
        q.Close()
    End Sub

End Class
