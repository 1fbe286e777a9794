' Adds grouping, owner drawing and row copying to the datagrid user control. SetGroups rebuilds
' ListView2's groups for one column from a table that maps text to groups. It sorts those groups
' with ListViewGroupSorter using ListView1.Sorting and prefixes each header with the column title.
' ListView1_ColumnClick calls it again after the filter dialog closes with OK. Paint handlers mark
' filtered columns with an icon in both the list and the grid headers, and show negative numbers
' in red. Grid and binding-source events are re-raised as the control's own events together with
' the grid's Cargando flag.
Partial Public Class BRIVIVIADatagridControl
    Inherits System.Windows.Forms.UserControl

#Region "Comparador de columnas"
    ''' <summary>
    ''' Orders groups by their Header text using String.Compare. Any order other than Ascending,
    ''' including None, reverses the result.
    ''' </summary>
    Private Class ListViewGroupSorter
        Implements System.Collections.IComparer

        Private order As SortOrder

        Public Sub New(ByVal theOrder As SortOrder)
            order = theOrder
        End Sub

        ''' <summary>
        ''' Example: headers "A" and "B" give a negative result. Ascending keeps it, so A comes
        ''' first; any other order negates it, so B comes first.
        ''' </summary>
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Dim result As Integer

            result = [String].Compare(CType(x, ListViewGroup).Header, CType(y, ListViewGroup).Header)

            ' Invert result if ordering descending
            If order = SortOrder.Ascending Then
                Return result
            Else
                Return -result
            End If

        End Function

    End Class

#End Region

#Region "Declaracion de variables para la agrupacion y listview para totales"

#End Region

    ''' <summary>
    ''' Removes every ListView2 item whose Tag is Nothing and keeps the tagged ones. Sorting is set
    ''' to None first so the list does not re-sort while items are being removed.
    ''' </summary>
    Private Sub DeleteItemsListViewTotales()
        Try
            ListView2.SuspendLayout()
            ListView2.BeginUpdate()
            ListView2.Sorting = SortOrder.None

            ' c walks from the last index down to 0 while i only counts passes, so each removal
            ' shifts only items already visited. On an empty list c starts at -1 and the loop does
            ' not run.
            Dim c As Integer = ListView2.Items.Count - 1
            For i As Integer = 0 To c
                If ListView2.Items(c).Tag Is Nothing Then
                    ListView2.Items.RemoveAt(c)
                End If
                c = c - 1
            Next
        Catch ex As Exception
            Throw ex
        Finally
            ' EndUpdate and ResumeLayout are in Finally, so the list is redrawn even when a
            ' removal throws.
            ListView2.EndUpdate()
            ListView2.ResumeLayout()

        End Try
    End Sub

    ''' <summary>
    ''' Regroups ListView2 by a column index. It rebuilds the tables, drops untagged items, detaches
    ''' and clears the old groups, then sorts and prefixes the groups for that column. Finally it
    ''' puts each item in the group keyed by its text in that column; text with no key leaves the
    ''' item outside any named group.
    ''' </summary>
    Private Sub SetGroups(ByVal column As Integer)
        CreateGroupsHashTable()

        Dim lvTemp As New ListView
        ListView2.BeginUpdate()
        ListView2.SuspendLayout()

        ListView2.Sorting = SortOrder.None

        DeleteItemsListViewTotales()

        ' Every item leaves its group before the groups are cleared: under Mono an item still
        ' pointing at a removed group breaks the list's layout when the new groups are added.
        For Each itemAgrupado As ListViewItem In ListView2.Items
            itemAgrupado.Group = Nothing
        Next
        ListView2.Groups.Clear()

        ' The keys of this table are the cell texts that the item loop below looks up.
        Dim hash As Hashtable = groupTables(column)

        ' The array is sized from the table's count, so an empty table gives a zero-length array
        ' and no groups.
        Dim listViewGroups(hash.Count - 1) As ListViewGroup
        hash.Values.CopyTo(listViewGroups, 0)
        ' The sort order is read from ListView1, whose Sorting the caller sets before grouping. It
        ' is not read from ListView2.
        Array.Sort(listViewGroups, New ListViewGroupSorter(ListView1.Sorting))
        ' Groups are staged in lvTemp in sorted order, get their header prefix there, and are then
        ' added to ListView2 in that same order.
        lvTemp.Groups.AddRange(listViewGroups)

        For Each g As ListViewGroup In lvTemp.Groups
            ' Example: column text "Estado" and group "Activo" give the header "Estado: Activo".
            ' Sorting has already happened, so the order follows the raw value and not the
            ' prefixed header.
            g.Header = ListView2.Columns(column).Text & ": " & g.Header
        Next

        For Each g As ListViewGroup In lvTemp.Groups
            ListView2.Groups.Add(g)
        Next

        Dim item As ListViewItem
        Dim strItem As String
        For Each item In ListView2.Items
            strItem = item.SubItems(column).Text
            item.Group = CType(hash(strItem), ListViewGroup)
            If Not item.Group Is Nothing Then
                ' The group Tag keeps the raw, unprefixed cell text, because Header now carries
                ' the column prefix.
                item.Group.Tag = strItem
            End If
        Next

        Application.DoEvents()

        ' ListView1 is disabled while its group state is set to Collapsible, and DoEvents runs
        ' between the steps so pending messages are processed.
        ListView1.Enabled = False
        Application.DoEvents()
        ListView1.SetGroupState(ListViewGroupState.Collapsible)
        Application.DoEvents()
        ListView1.Enabled = True
        Application.DoEvents()

        InitializeGroupsListView()

        Application.DoEvents()

        ListView2.EndUpdate()
        ListView2.ResumeLayout()

    End Sub

    Private Sub GroupClick(ByVal sender As Object, ByVal e As EventArgs)
        Try

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Maps each distinct text in the given column of lv to a new left-aligned group with that text
    ''' as its header. A repeated text keeps its first entry, and an empty list gives an empty
    ''' table.
    ''' </summary>
    Private Function CreateGroupsTable(ByVal column As Integer, ByRef lv As ListView) As Hashtable
        Dim groupsHash As New Hashtable
        For Each lvItem As ListViewItem In lv.Items
            Dim strItem As String = lvItem.SubItems(column).Text
            If Not groupsHash.Contains(strItem) Then  'add to hashtable
                groupsHash.Add(strItem, New ListViewGroup(strItem, HorizontalAlignment.Left))
            End If
        Next
        Return groupsHash
    End Function


    ''' <summary>
    ''' Leaves the given control as the only selected child of pnlAgrupamiento. Every child is cast
    ''' to BRIVIVIADatagridAgrupamientoControl, so a child of any other type makes DirectCast throw.
    ''' </summary>
    Private Sub SeleccionarItem(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal control As BRIVIVIADatagridAgrupamientoControl)
        Try
            For i As Integer = 0 To Me.pnlAgrupamiento.Controls.Count - 1
                DirectCast(pnlAgrupamiento.Controls(i), BRIVIVIADatagridAgrupamientoControl).Seleccionar(False)
            Next
            control.Seleccionar(True)
            Return
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Applies the same single-selection rule to a panel whose children are all
    ''' BRIVIVIADatagridAgrupamientoViewControl.
    ''' </summary>
    Private Sub SeleccionarItem(ByVal sender As System.Object, ByVal e As System.EventArgs, ByVal control As BRIVIVIADatagridAgrupamientoViewControl)
        Try
            For i As Integer = 0 To Me.pnlAgrupamiento.Controls.Count - 1
                DirectCast(pnlAgrupamiento.Controls(i), BRIVIVIADatagridAgrupamientoViewControl).Seleccionar(False)
            Next
            control.Seleccionar(True)
            Return
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#Region "Controles para el tipo de ordenamiento alfanumerico"

    ''' <summary>Pinta en la cabecera de cada columna del listview si esta aplicado o no alfanumerico la ordenacion de dicha columna</summary>
    Private Sub ListView1_DrawColumnHeader(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewColumnHeaderEventArgs) Handles ListView1.DrawColumnHeader

        ' With DrawDefault False, the header is painted only by the code below.
        e.DrawDefault = False

        ListView1.Columns(e.ColumnIndex).ImageIndex = 3

        Using sf As New StringFormat()
            'Store the column text alignment, letting it default 
            'to Left if it has not been set to Center or Right. 
            Select Case e.Header.TextAlign
                Case HorizontalAlignment.Right
                    sf.Alignment = StringAlignment.Far
                Case HorizontalAlignment.Center
                    sf.Alignment = StringAlignment.Center
            End Select

            ' Draw the standard header background. 
            e.DrawBackground()

            ' A column Tag equal to Filtro marks a filtered column. The 16x16 filter icon is drawn
            ' at fixed coordinates 34,2, which do not depend on e.Bounds.
            If ListView1.Columns(e.ColumnIndex).Tag = Global.TorreVo.Controls.BRIVIVIATipoEventoEnColumna.Filtro Then
                e.Graphics.DrawImage(My.Resources.Filter2, 34, 2, 16, 16)
            End If

            Using f As Font = New Font("Helvetica", 10, FontStyle.Bold)
                ' The header text is drawn in bold 10pt Helvetica inside e.Bounds. Left-aligned
                ' columns keep sf's default near alignment.
                e.Graphics.DrawString(e.Header.Text, f, Brushes.Black, e.Bounds, sf)
            End Using

        End Using

    End Sub

    ''' <summary>
    ''' An untagged row that has any subitem tagged BRIVIVIABoolean.Null is deselected at once, so
    ''' it never stays selected.
    ''' </summary>
    Private Sub ListView1_ItemSelectionChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.ListViewItemSelectionChangedEventArgs) Handles ListView1.ItemSelectionChanged
        Try
            ' boolFilaTotal is cleared on every selection change, before the Null check runs.
            boolFilaTotal = False

            If e.Item.Tag Is Nothing Then
                For Each Item As ListViewItem.ListViewSubItem In e.Item.SubItems
                    If Item.Tag = Global.TorreVo.Controls.BRIVIVIABoolean.Null Then
                        e.Item.Selected = False
                        Exit For
                    End If
                Next
            End If
        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try

    End Sub

    ''' <summary>controles para el tipo de ordenamiento alfanumerico</summary>
    Private Sub ListView1_ColumnClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ColumnClickEventArgs) Handles ListView1.ColumnClick
        Try
            Dim strNombreColumna As String
            strNombreColumna = ListView1.Columns(e.Column).Name.Trim
            ' The untrimmed column Name indexes dtgControl, while the trimmed name is passed to
            ' the dialog as the column name.
            Using g As New BRIVIVIADatagridControlFiltrosEnColumnasDialog(dtgControl(ListView1.Columns(e.Column).Name), strNombreColumna, dsDatagridControl, bsDatagridControl, dtgControl, Me, ListView1)
                ' OrdenarColumna handles the dialog's sort request while the dialog is open, and
                ' Using disposes the dialog afterwards.
                AddHandler g.DalvodexOrdenarColumnaClick, AddressOf OrdenarColumna

                If g.ShowDialog = Windows.Forms.DialogResult.OK Then

                    ' After OK the list is rebuilt, and grouping is reapplied only when
                    ' DatosAgrupados returns True.
                    InitializeListView(False)

                    If DatosAgrupados() = True Then
                        ' Select with the bare expression "Agrupacion" returns the Columnas rows
                        ' where that column is true. The first such row names the group column
                        ' through strCmbDisplayMember.
                        drs = dsDatagridControl.Columnas.Select("Agrupacion")
                        If drs.Length > 0 Then
                            ' When ListView1 has no column with that name, grouping is skipped but
                            ' the list-view cursor is still restored.
                            If ListView1.Columns(Me.drs(0)(strCmbDisplayMember).ToString.Trim) Is Nothing Then

                            Else
                                groupColumn = ListView1.Columns(Me.drs(0)(strCmbDisplayMember).ToString.Trim).Index
                                ' This must be set before SetGroups, which takes the group order
                                ' from ListView1.Sorting, so the groups come out in ascending
                                ' header order.
                                ListView1.Sorting = SortOrder.Ascending
                                Me.SetGroups(groupColumn)
                            End If
                            BRIVIVIADefaultCursorListView()
                        Else
                            BRIVIVIADefaultCursor()
                        End If
                    Else
                        BRIVIVIADefaultCursor()
                    End If

                End If
            End Using

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex.Message)
        End Try

    End Sub

    ''' <summary>controles para el tipo de input de tipo alfanumerico</summary>
    Private Sub ListView1_DrawSubItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawListViewSubItemEventArgs) Handles ListView1.DrawSubItem
        ' sf and flags are set together, so both drawing paths follow the header's alignment.
        ' Without a case match, left alignment applies.
        Dim flags As TextFormatFlags = TextFormatFlags.Default
        Using sf As New StringFormat()
            'Store the column text alignment, letting it default 
            'to Left if it has not been set to Center or Right. 
            Select Case e.Header.TextAlign
                Case HorizontalAlignment.Center
                    sf.Alignment = StringAlignment.Center
                    flags = TextFormatFlags.HorizontalCenter
                Case HorizontalAlignment.Right
                    sf.Alignment = StringAlignment.Far
                    flags = TextFormatFlags.Right
            End Select

            Dim number As Double
            ' Column 0 is never coloured. Other cells are parsed with Currency style in the
            ' current culture, which also accepts parentheses. For example, "(12.50)" in a culture
            ' that uses "." for decimals parses to -12.5 and is drawn in red.
            If e.ColumnIndex > 0 AndAlso Double.TryParse(e.SubItem.Text, _
                                                                Globalization.NumberStyles.Currency, _
                                                                Globalization.NumberFormatInfo.CurrentInfo, _
                                                                number) AndAlso _
                                                                number < 0.0 Then
                ' Draw the standard background 
                If (e.ItemState And ListViewItemStates.Selected) = 0 Then
                    e.DrawBackground()
                End If
                e.Graphics.DrawString(e.SubItem.Text, ListView1.Font, Brushes.Red, e.Bounds, sf)
            Else
                ' Non-negative values, non-numeric text and column 0 are all drawn with the
                ' standard text routine using the alignment flags.
                e.DrawText(flags)
            End If
        End Using
    End Sub

#End Region

    Private Sub ListView1_DrawItem(ByVal sender As Object, ByVal e As DrawListViewItemEventArgs) Handles ListView1.DrawItem

    End Sub

#Region ""

    ''' <summary>Controles para el Columnheader del datagridview que detectan cuando una columna fue ser filtrada</summary>
    Private Sub dtgControl_CellPainting(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellPaintingEventArgs) Handles dtgControl.CellPainting

            ' Only header cells (row index -1) are customised, and only for columns after the
            ' first.
            If e.RowIndex < 0 And e.ColumnIndex > 0 Then

                ' For a filtered column, the cell is painted without its text and the image at
                ' ImageList2 index 3 is drawn in a 14x15 box at the cell's left edge. Handled then
                ' stops the grid's own header painting.
                If dtgControl.Columns(e.ColumnIndex).Tag = Global.TorreVo.Controls.BRIVIVIATipoEventoEnColumna.Filtro Then
                    'Pintamos el resto como de costumbre
                    e.Paint(New Rectangle(e.CellBounds.X, 3, 14, 15), DataGridViewPaintParts.All And (Not DataGridViewPaintParts.ContentForeground))

                    e.Graphics.DrawImage(ImageList2.Images(3), New Rectangle(e.CellBounds.X, 3, 14, 15))
                    e.Handled = True

                Else
                    e.Graphics.DrawImage(ImageList2.Images(3), New Rectangle(0, 0, 0, 0))

                End If

                ' In both cases the header text is drawn 15 px right of the cell's left edge,
                ' leaving room for the icon, and 5 px down.
                e.Graphics.DrawString(dtgControl.Columns(e.ColumnIndex).HeaderText, dtgControl.ColumnHeadersDefaultCellStyle.Font, Brushes.Black, New PointF(e.CellBounds.Location.X + 15, e.CellBounds.Location.Y + 5))

            End If
    End Sub
#End Region

    Private Sub MitCopiarFila_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MitCopiarFila.Click
        Try
            ' There is nothing to copy when the binding source has no current item.
            If bsDatagridControl.Current Is Nothing Then Exit Sub

            If DirectCast(bsDatagridControl.Current, DataRowView).Row Is Nothing Then Exit Sub

            Dim dr As DataRow = DirectCast(bsDatagridControl.Current, DataRowView).Row

            Dim drNew As DatagridControlDataSet.DatosRow

            drNew = dsDatagridControl.Datos.NewDatosRow()

            Dim i As Integer

            For i = 0 To dsDatagridControl.Datos.Columns.Count - 1
                ' Each Datos column needs a Columnas row with the same nombre. If none exists,
                ' drs(0) throws and the error is reported through ShowError.
                drs = dsDatagridControl.Columnas.Select("nombre = '" & dsDatagridControl.Datos.Columns(i).ColumnName & "'")

                If CType(drs(0)("AutoIncrementValue"), Boolean) = True Then
                    ' An auto-increment column gets the column's current maximum plus one; for
                    ' example, a maximum of 41 gives 42. Every other column copies the current
                    ' row's value.
                    drNew.Item(i) = CLng(dsDatagridControl.Datos.Compute("max(" & dsDatagridControl.Datos.Columns(i).ColumnName & ")", "")) + 1
                Else
                    drNew.Item(i) = dr.Item(i)
                End If
            Next

            My.Computer.Clipboard.SetData("specialFormat", drNew)
            My.Computer.Clipboard.SetData("specialFormat", drNew)
            My.Computer.Clipboard.SetText("Pruebas", TextDataFormat.Rtf)
            ' The copy is also added to Datos, so the table gains the duplicate row straight away
            ' as well as the clipboard copy.
            dsDatagridControl.Datos.AddDatosRow(drNew)

        Catch ex As Exception
            BRIVIVIAUtilidades.ShowError(ex)
        End Try


    End Sub

#Region "dtgControl_RowsAdded"

    Private Sub dtgControl_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles dtgControl.RowsAdded


    End Sub

#End Region

    ''' <summary>
    ''' Event signature that adds the grid's Cargando flag to the usual sender and arguments.
    ''' </summary>
    Public Delegate Sub BRIVIVIACurrentItemChangeEventHandler(ByVal sender As Object, ByVal e As System.EventArgs, ByVal Cargando As Boolean)

    Private Sub bsDatagridControl_CurrentItemChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles bsDatagridControl.CurrentItemChanged
        Try
            ' Re-raises every current-item change of the binding source, passing the value of
            ' dtgControl.Cargando at the moment of the change.
            RaiseEvent BRIVIVIACurrentItemChange(sender, e, dtgControl.Cargando)


        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Public Delegate Sub BRIVIVIACellEnterEventHandler(ByVal sender As Object, ByVal e As System.EventArgs, ByVal Cargando As Boolean, ByVal Row As DataRow)

    Private Sub dtgControl_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgControl.CellEnter
        Try
            ' Re-raises cell entry with the loading flag and the row returned by FilaActual.
            RaiseEvent BRIVIVIACellEnter(sender, e, dtgControl.Cargando, Me.FilaActual)
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#Region "Eventos free"

    Private Sub dtgControl_RowEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dtgControl.RowEnter

    End Sub

#End Region

    Public Delegate Sub SetDatagridSoloLecturaCallback(ByVal control As BRIVIVIADatagridControl)
    Public Delegate Sub SetNavegationCallback(ByVal control As BRIVIVIADatagridControl)
    Public Delegate Sub SetWaitCursorCallback(ByVal control As System.Windows.Forms.Control, ByVal visible As Boolean)
    Public Delegate Sub mydelegate()

    ''' <summary>
    ''' Ways a record can be added: in the grid, through a form, or not at all.
    ''' </summary>
    Public Enum TipoAdicion As Integer
        EnGrilla = 1
        EnFormulario = 2
        NoPermiteAdicion = 3
    End Enum

    Public Enum TipoAdicionColumnas As Integer
        Manual = 1
        Automatico = 2
    End Enum

    Public Enum TipoBoton As Integer
        Personalizado = 1
        MenuPersonalizadoPrincipal = 2
        MenuPersonalizadoDetalle = 3
        BotonDesplegablePersonalizadoPrincipal = 4
        BotonDesplegablePersonalizadoDetalle = 5
    End Enum

    Public Enum TipoColumna As Integer
        Generica = 1
        Personalizada = 2
    End Enum

    Public Enum TipoDeAccesoADatos As Integer
        EntityFramework = 1
        ProcedimientoAlmacenado = 2
    End Enum

    Public Enum TipoDeModificacionActual As Integer
        Celda = 1
        Registro = 2
        SinModificacion = 3
    End Enum

    ''' <summary>
    ''' Ways a record can be edited: in the grid, through a form, or not at all.
    ''' </summary>
    Public Enum TipoEdicion As Integer
        EnGrilla = 1
        EnFormulario = 2
        NoEditable = 3
    End Enum

    ''' <summary>
    ''' Page-size choices; unlike the other enums here, the values start at 0.
    ''' </summary>
    Public Enum TipoPaginacion As Integer
        Cincuenta = 0
        Cien = 1
        Todos = 2
    End Enum

End Class
