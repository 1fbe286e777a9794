''' <summary>
''' Text column that carries the shared data-entry settings, like its combo and check box siblings.
''' </summary>
Public Class BRIVIVIADataGridViewTextBoxColumn
    Inherits DataGridViewTextBoxColumn

    Public Property ColumnaPermiteNulos As Boolean
    Public Property ColumnaTipoControl As Controls.TipoCampoDataGridView = Controls.TipoCampoDataGridView.TextBox
    Public Property ColumnaSoloLectura As Boolean
    Public Property ColumnaVisible As Boolean
    Public Property ColumnaTipoDeLettra As Controls.TipoDeLetra = Controls.TipoDeLetra.Normal
    Public Property ColumnaValorDeSecuencia As Boolean
    Public Property ColumnaTipoOrden As Controls.TipoOrden = Controls.TipoOrden.PorDefecto
    Public Property ColumnaPermiteModificarEnEdicion As Boolean = True
    Public Property ColumnaEditarConDobleClic As Boolean = True
    Public Property ColummnaFechaDelSistema As Boolean

End Class
