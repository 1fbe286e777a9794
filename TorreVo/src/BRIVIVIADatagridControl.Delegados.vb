Imports System.ComponentModel

''' <summary>
''' Delegate types of the grid's events, with the arguments each RaiseEvent passes.
''' </summary>
Partial Public Class BRIVIVIADatagridControl
    Public Delegate Sub BRIVIVIACellValidatingEventHandler(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs)
    Public Delegate Sub BRIVIVIAOrdenamientoColumnaClickEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIABackgroundWorkerRunWorkerCompletedEventHandler(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
    ''' <summary>
    ''' Raised by _BRIVIVIABackgroundWorkerListViewRunWorkerCompleted, which passes the worker's
    ''' sender and completion arguments on unchanged. Its signature matches the grid variant above,
    ''' so one host method can handle both.
    ''' </summary>
    Public Delegate Sub BRIVIVIABackgroundWorkerRunWorkerCompletedListViewEventHandler(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs)
    Public Delegate Sub BRIVIVIAAbriendoMenuEventHandler(ByVal sender As Object, ByVal e As CancelEventArgs, ByVal Row As DataRow)
    Public Delegate Sub BRIVIVIABuscarClickEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAAgregarClickEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAAbrirFormularioDeAdicionEventHandler()
    Public Delegate Sub BRIVIVIAFilaAdicionadaEventHandler(ByVal Row As DataRow, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAValidarFilaEventHandler(ByVal Row As Object, ByVal sender As Object, ByVal e As DataGridViewCellCancelEventArgs)
    Public Delegate Sub BRIVIVIAValidarCeldaEventHandler(ByVal Row As Object, ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs)
    Public Delegate Sub CurrentCellChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' CeldaConError and MensajeError are ByRef, so a handler can hand a flag and a message back to
    ''' the code that raises the event. RowState and NombreColumna come with the row, so no lookup
    ''' is needed.
    ''' </summary>
    Public Delegate Sub BRIVIVIACeldaModificadaEventHandler(ByVal Row As DataRow, ByVal sender As Object, ByVal e As DataGridViewCellEventArgs, ByVal RowState As DataRowState, ByVal NombreColumna As String,
                                                           ByVal TipoAccesoDatos As TipoDeAccesoADatos, ByRef CeldaConError As Boolean, ByRef MensajeError As String)
    Public Delegate Sub BRIVIVIAEliminarFilaEventHandler(ByVal Row As DataRow, ByVal CurrentCell As DataGridViewCell)
    ''' <summary>
    ''' dtgControl_GuardarFila raises this only when the control is not loading, adding a new row or
    ''' confirming changes. Saves made during those steps never reach the handler.
    ''' </summary>
    Public Delegate Sub BRIVIVIAGuardarFilaNuevaEventHandler(ByVal Row As DataRow, ByVal Celda As DataGridViewCell, ByVal TipoAcceso As TipoDeAccesoADatos)
    Public Delegate Sub BRIVIVIAFilaModificadaEventHandler(ByVal Row As Object, ByVal sender As Object, ByVal e As DataGridViewCellEventArgs)
    Public Delegate Sub BRIVIVIAMoverPrimerPrimerItemEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAMoverItemPrevioEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAMoverItemSiguienteEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAMoverUltimoItemEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAActualizarEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAPaginacionEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAEditarClickEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub BRIVIVIAAbrirFormularioDeEdicionEventHandler(ByVal Row As DataRow, ByVal CurrentCell As DataGridViewCell)
    ''' <summary>
    ''' _ClickBotones and both drop-down handlers raise this. Row and CurrentCell may be Nothing
    ''' when nothing is selected or the button was added with RegistroSeleccionado False. For plain
    ''' and main drop-down buttons in grouped mode, CurrentCell is always Nothing.
    ''' </summary>
    Public Delegate Sub BRIVIVIAClickBotonesEventHandler(ByVal NombreBoton As String, ByVal Row As DataRow, ByVal CurrentCell As DataGridViewCell, ByVal DatosSeleccionados As DataTable)
    ''' <summary>
    ''' The menu variant also passes sender, the clicked ToolStripMenuItem, so a handler can read
    ''' properties such as Checked. Row and CurrentCell follow the same Nothing rules as toolbar
    ''' buttons, and DatosSeleccionados is passed in every case.
    ''' </summary>
    Public Delegate Sub BRIVIVIAClickBotonesMenuItemsEventHandler(ByVal sender As Object, ByVal NombreBoton As String, ByVal Row As DataRow, ByVal CurrentCell As DataGridViewCell, ByVal DatosSeleccionados As DataTable)
    Public Delegate Sub BRIVIVIAConsultarDatosEventHandler(ByVal dtgControl As BRIVIVIADatagridControl)
    Public Delegate Sub ComboBox_SelectedIndexChangedEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    Public Delegate Sub ComboBox_SelectedItemValueEventHandler(ByVal sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Unlike the other ComboBox delegates, this one also passes the grid column and cell involved.
    ''' </summary>
    Public Delegate Sub ComboBox_DropDownEventHandler(ByVal sender As Object, ByVal e As EventArgs, ByVal Columna As DataGridViewColumn, ByVal Celda As DataGridViewCell)
End Class
