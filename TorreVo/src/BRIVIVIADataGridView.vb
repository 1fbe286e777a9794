''' <summary>
''' Grid inside BRIVIVIADatagridControl. It keeps the editing state the control reads and writes,
''' hands out each column as a BRIVIVIADataGridViewColumn (dtgControl(col).ColumnaTipoControl), can
''' move on with Enter like Tab, and reports saves and combo-box activity of its cells.
''' </summary>
Public Class BRIVIVIADataGridView
    Inherits DataGridView

    ''' <summary>
    ''' Raised only by GuardarFilaNueva, with the bound DataRow and the current
    ''' BRIVIVIAModoDeAccesoADatos as TipoAcceso.
    ''' </summary>
    Public Event BRIVIVIAGuardarFila(ByVal Row As DataRow, ByVal Celda As DataGridViewCell, ByVal TipoAcceso As BRIVIVIADatagridControl.TipoDeAccesoADatos)
    ''' <summary>
    ''' This and the next two events are forwarded from the grid's combo-box editing control, and
    ''' sender is that ComboBox.
    ''' </summary>
    Public Event ComboBox_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ComboBox_SelectedItemValueChange(ByVal sender As Object, ByVal e As EventArgs)
    Public Event ComboBox_DropDown(ByVal sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' True while the control loads or synchronises data; its handlers skip their work meanwhile.
    ''' </summary>
    Public Property Cargando As Boolean
    Public Property AgregandoFilaNueva As Boolean
    Public Property CeldaConError As Boolean
    Public Property MensajeError As String = String.Empty
    Public Property AvanzaConEnter As Boolean
    Public Property BRIVIVIAContexto As Object
    ''' <summary>
    ''' Defaults to EntityFramework, and every BRIVIVIAGuardarFila carries this value.
    ''' </summary>
    Public Property BRIVIVIAModoDeAccesoADatos As BRIVIVIADatagridControl.TipoDeAccesoADatos = BRIVIVIADatagridControl.TipoDeAccesoADatos.EntityFramework
    Public Property CancelarCambios As Boolean
    Public Property CancelarCambiosConfrimadosFilaNueva As Boolean
    Public Property BRIVIVIACeldaConErrorEnAdicionar As Boolean
    Public Property ColorGrillaEdicion As Color = SystemColors.Control
    Public Property ColorGrillaSoloLectura As Color = Color.White
    Public Property CeldaAnterior As DataGridViewCell

    Public ReadOnly Property ColumnsBRIVIVIA As BRIVIVIADataGridViewColumnas
        Get
            ' Each read builds a new wrapper over this grid, so two reads never return the same
            ' instance.
            Return New BRIVIVIADataGridViewColumnas(Me)
        End Get
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal Columna As DataGridViewColumn) As BRIVIVIADataGridViewColumn
        Get
            Return ColumnsBRIVIVIA(CObj(Columna))
        End Get
    End Property

    ''' <summary>
    ''' An index outside Columns throws from the base collection before the wrapper is built.
    ''' </summary>
    Default Public Overloads ReadOnly Property Item(ByVal Indice As Integer) As BRIVIVIADataGridViewColumn
        Get
            Return ColumnsBRIVIVIA(CObj(Columns(Indice)))
        End Get
    End Property

    Default Public Overloads ReadOnly Property Item(ByVal NombreColumna As String) As BRIVIVIADataGridViewColumn
        Get
            Return ColumnsBRIVIVIA(CObj(Columns(NombreColumna)))
        End Get
    End Property

    ''' <summary>
    ''' Reports the new row at Fila as saved, with the cell at Columna, Fila.
    ''' </summary>
    Public Sub GuardarFilaNueva(ByVal Celda As DataGridViewCell, ByVal Columna As Integer, ByVal Fila As Integer)
        ' DataBoundItem is a DataRowView only for rows bound to a DataView; any other row raises
        ' nothing.
        Dim vista As DataRowView = TryCast(Rows(Fila).DataBoundItem, DataRowView)
        ' MyBase is needed here because this class's Default Item overloads return columns, and
        ' the base indexer returns the cell at column Columna, row Fila.
        If vista IsNot Nothing Then RaiseEvent BRIVIVIAGuardarFila(vista.Row, MyBase.Item(Columna, Fila), BRIVIVIAModoDeAccesoADatos)
    End Sub

    Protected Overrides Function ProcessDialogKey(ByVal keyData As Keys) As Boolean
        ' Masking with KeyCode also routes Shift+Enter to ProcessTabKey with Shift still set, so
        ' it moves back as Shift+Tab does. This path covers keys while a cell editor has focus.
        If AvanzaConEnter AndAlso (keyData And Keys.KeyCode) = Keys.Enter Then Return ProcessTabKey(keyData)
        Return MyBase.ProcessDialogKey(keyData)
    End Function

    Protected Overrides Function ProcessDataGridViewKey(ByVal e As KeyEventArgs) As Boolean
        ' This path covers Enter while the grid itself has focus and no cell is being edited.
        If AvanzaConEnter AndAlso e.KeyCode = Keys.Enter Then Return ProcessTabKey(e.KeyData)
        Return MyBase.ProcessDataGridViewKey(e)
    End Function

    Protected Overrides Sub OnEditingControlShowing(ByVal e As DataGridViewEditingControlShowingEventArgs)
        ' The base call comes first, so EditingControlShowing subscribers run before the combo
        ' handlers are attached.
        MyBase.OnEditingControlShowing(e)
        Dim combo As ComboBox = TryCast(e.Control, ComboBox)
        ' Text and check box editors get no forwarding.
        If combo Is Nothing Then Return
        ' The grid reuses its editing control, so the handlers are removed before being added.
        RemoveHandler combo.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
        RemoveHandler combo.SelectedValueChanged, AddressOf Combo_SelectedValueChanged
        RemoveHandler combo.DropDown, AddressOf Combo_DropDown
        AddHandler combo.SelectedIndexChanged, AddressOf Combo_SelectedIndexChanged
        AddHandler combo.SelectedValueChanged, AddressOf Combo_SelectedValueChanged
        AddHandler combo.DropDown, AddressOf Combo_DropDown
    End Sub

    Private Sub Combo_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ComboBox_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub Combo_SelectedValueChanged(ByVal sender As Object, ByVal e As EventArgs)
        ' SelectedValueChanged is exposed under the name ComboBox_SelectedItemValueChange.
        RaiseEvent ComboBox_SelectedItemValueChange(sender, e)
    End Sub

    Private Sub Combo_DropDown(ByVal sender As Object, ByVal e As EventArgs)
        RaiseEvent ComboBox_DropDown(sender, e)
    End Sub

End Class
