Imports ACSControl
Imports Xunit

''' <summary>Menu items and sync flows from their query screens: search, add, edit, delete.</summary>
Public Class MenuSyncTests

    ''' <summary>
    ''' Each test builds a new instance, so each one logs in again through Screens.LogIn. That also
    ''' clears the kept messages, queued answers and awaited windows, so Messages holds only this
    ''' test's boxes.
    ''' </summary>
    Public Sub New()
        LogIn()
    End Sub

    ''' <summary>
    ''' Writes a menu item straight through the DAO, without the screens, so a test can start from a
    ''' known row. The name ends in DateTime.Now.Ticks, so a search by name finds only this row.
    ''' Root Nothing makes a top-level item, and 3 places it under the parent the search test lists.
    ''' </summary>
    Private Shared Function NewItem(Root As Long?) As TMTN_MENU_ITEMS
        Using Context As New AcsContext
            Dim Item As New TMTN_MENU_ITEMS With {.MIT_NAME = "Prueba " & DateTime.Now.Ticks, .MIT_TYPE_ID = 1, .MIT_SEQUENCE = 399,
                                                 .MIT_ROOT_ID = Root, .MIT_SHOWDIALOG = "Y"}
            Call New TmtnMenuItemsDao(Context).Create(Item, "admin")
            ' Create only stages the row and SaveChanges writes it. The callers read Item.MIT_ID
            ' afterwards, so the entity returned must be the one that was saved.
            Context.SaveChanges()
            Return Item
        End Using
    End Function

    <Fact>
    Public Sub MenuItemsAreSearchedByTheirParent()
        Dim q = Shown(New QueryMenuItemsForm)
        q.TxtRoot.Text = "3"
        Search(q)
        Dim Names = Column(Grid(q), "MIT_NAME")
        ' Other tests create items under root 3 whose names start with "Prueba", so these are left
        ' out. The seeded children that remain must be exactly these three, in this order.
        Assert.Equal({"Registros de vehículos", "Vehículos", "Vehículos en instalación"}, Names.Where(Function(n) Not n.StartsWith("Prueba")))
        ' The grid must come back sorted by name, using plain code-unit order.
        Assert.Equal(Names.OrderBy(Function(n) n, StringComparer.Ordinal), Names)
        ' Every row must have root 3, so the filter matches the parent and not some other column.
        Assert.All(Column(Grid(q), "MIT_ROOT_ID"), Sub(r) Assert.Equal("3", r))
        ' The estimated total must equal the rows shown, so all of the parent's children fit on
        ' one page.
        Assert.Equal(Names.Count, Grid(q).CantidadTotalFilasEstimadas)
        q.Close()
    End Sub

    ''' <summary>A later page, as the grid's arrows ask for it: the rows after its first, in the grid's sort.</summary>
    <Fact>
    Public Sub AMenuItemsPageStartsAtItsFirstRow()
        Using Context As New AcsContext
            Dim Dao As New TmtnMenuItemsDao(Context)
            ' MIT_ID Desc breaks ties between equal names. Without it, two calls could order those
            ' rows differently and the comparison below would fail at random.
            Dim Sort = "MIT_NAME Asc,MIT_ID Desc"
            ' Worked example: skipping 2 of the first 50 rows and taking 5 gives rows 3 to 7.
            ' These must be the same IDs as the call with offset 2 and size 5.
            Assert.Equal(Dao.GetList_ctl("", Nothing, "", 0, 0, 50, Sort).Skip(2).Take(5).Select(Function(i) i.MIT_ID),
                         Dao.GetList_ctl("", Nothing, "", 0, 2, 5, Sort).Select(Function(i) i.MIT_ID))
        End Using
    End Sub

    <Fact>
    Public Sub AnAddedMenuItemIsInTheNextLoginsMenu()
        Dim q = Shown(New QueryMenuItemsForm)
        Grid(q).BRIVIVIAToolBarr.Items("btnAgregar").PerformClick()
        Dim f = Window(Of CreateEditMenuItemsForm)()
        Dim Name = "Prueba placas " & DateTime.Now.Ticks
        f.TxtName.Text = Name
        f.TxtResource.Text = "QueryVehiclesForm"
        f.CmbType1.SelectedValue = 1L
        f.TxtRoot.Text = "3"
        f.TxtSequence.Text = "304"
        f.BtnSave.PerformClick()
        f.Close()

        ' Loads the menu list through SecureService, the same source the next login reads. Single
        ' fails if the new name is missing or appears twice.
        Dim Menu = New SecureService().TmtnMenuItemsGetList()
        Dim Item = Menu.Single(Function(i) i.MIT_NAME = Name)
        Assert.Equal({3L, 304L}, {Item.MIT_ROOT_ID.Value, Item.MIT_SEQUENCE})
        ' Type 1, picked in the combo, must resolve to the menu item type named ToolStripMenuItem.
        Assert.Equal("ToolStripMenuItem", Item.TMTN_MENUITEM_TYPES.MIT_NAME)
        ' Db.Scalar binds its extra arguments in order to :P0, :P1, so the id comes first. The
        ' item is soft-deleted so it is marked deleted for later tests.
        Db.Scalar("UPDATE TMTN_MENU_ITEMS SET MIT_DELETED = :P1 WHERE MIT_ID = :P0", Item.MIT_ID, "Y")
        q.Close()
    End Sub

    <Fact>
    Public Sub ATopLevelItemIsEditedAndStaysOnTop()
        Dim Item = NewItem(Nothing)
        Dim q = Shown(New QueryMenuItemsForm)
        q.TxtName.Text = Item.MIT_NAME
        Search(q)
        Pick(Grid(q), "MIT_ID", Item.MIT_ID)
        Press(Grid(q), "btnEditar")
        Dim f = Window(Of CreateEditMenuItemsForm)()
        Assert.Equal(Item.MIT_NAME, f.TxtName.Text)
        ' An item with no parent shows "0" as its root in the edit form.
        Assert.Equal("0", f.TxtRoot.Text)
        Assert.True(f.ChkDialog.Checked)
        f.TxtName.Text = Item.MIT_NAME & " editado"
        f.BtnSave.PerformClick()

        ' Saving must raise exactly two message boxes. Attend answers each one with its first
        ' button, Yes or OK.
        Assert.Equal(2, Messages.Count)
        Assert.Equal(Item.MIT_NAME & " editado", Db.Scalar("SELECT MIT_NAME FROM TMTN_MENU_ITEMS WHERE MIT_ID = :P0", Item.MIT_ID))
        ' COALESCE accepts either a null root or 0. Either way, saving must not give a top-level
        ' item a parent.
        Assert.Equal(0L, CLng(Db.Scalar("SELECT COALESCE(MIT_ROOT_ID, 0) FROM TMTN_MENU_ITEMS WHERE MIT_ID = :P0", Item.MIT_ID)))
        Assert.Equal(1L, CLng(Db.Scalar("SELECT MIT_TYPE_ID FROM TMTN_MENU_ITEMS WHERE MIT_ID = :P0", Item.MIT_ID)))
        Assert.Equal("Y", Db.Scalar("SELECT MIT_SHOWDIALOG FROM TMTN_MENU_ITEMS WHERE MIT_ID = :P0", Item.MIT_ID))
        Db.Scalar("UPDATE TMTN_MENU_ITEMS SET MIT_DELETED = :P1 WHERE MIT_ID = :P0", Item.MIT_ID, "Y")
        q.Close()
    End Sub

    <Fact>
    Public Sub ADeletedMenuItemLeavesTheMenu()
        Dim Item = NewItem(3)
        Dim q = Shown(New QueryMenuItemsForm)
        q.TxtName.Text = Item.MIT_NAME
        Search(q)
        Pick(Grid(q), "MIT_ID", Item.MIT_ID)
        ' Deleting reloads the grid in the background after Press has returned, so Loading waits
        ' for that reload.
        Loading(Grid(q), Sub() Press(Grid(q), "btnEliminar"))
        Assert.Empty(Column(Grid(q), "MIT_ID"))
        ' The deleted item must also be gone from the menu list that logins load.
        Assert.DoesNotContain(New SecureService().TmtnMenuItemsGetList(), Function(i) i.MIT_ID = Item.MIT_ID)
        q.Close()
    End Sub

    <Fact>
    Public Sub SyncFlowsAreSearchedByPartOfTheirName()
        Dim Id = NewFlow("Lector porteria " & DateTime.Now.Ticks)
        Dim q = Shown(New QuerySyncFlowForm)
        ' The search text is uppercase while the stored name is lowercase, so the match must
        ' ignore case and accept a part of the name.
        q.TxtName.Text = "PORTERIA"
        Search(q)
        Assert.Contains(Id.ToString(), Column(Grid(q), "SFW_ID"))
        ' Assert.Contains is case-sensitive here, so every flow listed must have "porteria" in
        ' lowercase.
        Assert.All(Column(Grid(q), "SFW_NAME"), Sub(n) Assert.Contains("porteria", n))
        q.Close()
    End Sub

    Private Shared Function NewFlow(Name As String) As Long
        Using Context As New AcsContext
            ' The machine UID differs from ScreensMachine, so finding this flow shows the query
            ' screen lists flows of other machines too.
            Dim Flow As New TMTN_SYNC_FLOW With {.SFW_NAME = Name, .SFW_LOCALHOST_UID = "OTRA-MAQUINA", .SFW_HOSTNAME = "127.0.0.1",
                                                 .SFW_PORT = "13306", .SFW_SERVICE_NAME = "acsreader", .SFW_ENABLED = "Y"}
            Call New TmtnSyncFlowDao(Context).Create(Flow, "admin")
            Context.SaveChanges()
            Return Flow.SFW_ID
        End Using
    End Function

    <Fact>
    Public Sub AnAddedSyncFlowIsForThisMachine()
        Dim q = Shown(New QuerySyncFlowForm)
        Grid(q).BRIVIVIAToolBarr.Items("btnAgregar").PerformClick()
        Dim f = Window(Of CreateEditSyncFlowForm)()
        Dim Name = "Lector bodega " & DateTime.Now.Ticks
        f.TxtName.Text = Name
        ' Types this machine's own id, read with Win32_Id, as the flow's local UID.
        f.TxtUID.Text = New Win32_Id().MachineId(False)
        f.TxtHost.Text = "127.0.0.1"
        f.TxtPort.Text = "13306"
        f.TxtServiceName.Text = "acsreader"
        f.ChkEnabled.Checked = True
        f.BtnSave.PerformClick()
        f.Close()

        Using Context As New AcsContext
            Dim Flow = Context.TMTN_SYNC_FLOW.Single(Function(s) s.SFW_NAME = Name)
            Assert.Equal(New Win32_Id().MachineId(False), Flow.SFW_LOCALHOST_UID)
            ' No username is typed, yet the saved row must carry ACSREADER, while the service name
            ' typed is acsreader.
            Assert.Equal({"13306", "acsreader", "Y", "ACSREADER"}, {Flow.SFW_PORT, Flow.SFW_SERVICE_NAME, Flow.SFW_ENABLED, Flow.SFW_USERNAME})
        End Using
        q.Close()
    End Sub

    <Fact>
    Public Sub AnEditedSyncFlowKeepsEveryFieldTyped()
        Dim Name = "Lector sur " & DateTime.Now.Ticks
        Dim Id = NewFlow(Name)
        Dim q = Shown(New QuerySyncFlowForm)
        q.TxtName.Text = Name
        Search(q)
        Pick(Grid(q), "SFW_ID", Id)
        Press(Grid(q), "btnEditar")
        Dim f = Window(Of CreateEditSyncFlowForm)()
        ' The edit form must load the stored port and enabled flag before anything is changed.
        Assert.Equal("13306", f.TxtPort.Text)
        Assert.True(f.ChkEnabled.Checked)
        f.TxtHost.Text = "localhost"
        f.TxtPort.Text = "3306"
        f.TxtServiceName.Text = "acsreader2"
        f.BtnSave.PerformClick()

        Using Context As New AcsContext
            Dim Flow = Context.TMTN_SYNC_FLOW.Find(Id)
            ' Host, port and service take the new values, while the enabled flag, left untouched,
            ' stays "Y".
            Assert.Equal({"localhost", "3306", "acsreader2", "Y"}, {Flow.SFW_HOSTNAME, Flow.SFW_PORT, Flow.SFW_SERVICE_NAME, Flow.SFW_ENABLED})
        End Using
        q.Close()
    End Sub

    <Fact>
    Public Sub ADeletedSyncFlowLeavesTheList()
        Dim Name = "Lector norte " & DateTime.Now.Ticks
        Dim Id = NewFlow(Name)
        Dim q = Shown(New QuerySyncFlowForm)
        q.TxtName.Text = Name
        Search(q)
        Pick(Grid(q), "SFW_ID", Id)
        Loading(Grid(q), Sub() Press(Grid(q), "btnEliminar"))
        Assert.Empty(Column(Grid(q), "SFW_ID"))
        ' Deleting only marks the row: it stays in the table with SFW_DELETED set to "Y".
        Assert.Equal("Y", Db.Scalar("SELECT SFW_DELETED FROM TMTN_SYNC_FLOW WHERE SFW_ID = :P0", Id))
        q.Close()
    End Sub

End Class
