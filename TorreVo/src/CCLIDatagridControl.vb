''' <summary>
''' Contract of a screen that hosts a BRIVIVIADatagridControl: define its columns, load a page of
''' data (Initialize = True starts again at the first record), fill combo columns and add buttons.
''' </summary>
Public Interface CCLIDatagridControl
    Sub LoadColumnas()
    Sub LoadDatos(ByVal Initialize As Boolean)
    Sub LoadDetalleColumnasTipoComboBox()
    Sub LoadBotonesPersonalizados()
End Interface
