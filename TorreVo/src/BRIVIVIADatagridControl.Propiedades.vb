' Exposes the settings of a user control that wraps an inner grid (dtgControl), a toolbar of
' buttons, a paging combo box and a header panel. Some properties forward straight to dtgControl
' or to a child control, and others only store into a backing field. The permission and edit/add
' mode setters change button visibility as soon as they run, so the order in which they are
' assigned matters. The read-only properties recompute on every read. They build the default sort
' expression from dsDatagridControl.Columnas, take the page size and start index from the paging
' combo, and can clear filters as a side effect.
Imports System.Security.Permissions
Imports System.ComponentModel
Imports System.Windows.Forms.DataVisualization
Imports Oracle.DataAccess.Client
Imports TorreVo.Configuration
Imports TorreVo.Controls

Partial Public Class BRIVIVIADatagridControl

    Inherits UserControl

    Protected WithEvents Panel2 As System.Windows.Forms.Panel

#Region "Eventos"

    ''' <summary>
    ''' Auto-implemented flag with no logic here. It defaults to False.
    ''' </summary>
    Property BRIVIVIAReInicializarColumnasAlRefrescar As Boolean

    Property BRIVIVIALayoutType As DatagridControlBRIVIVIALayoutType

    ''' <summary>
    ''' Getter and setter work on the ContextMenuStrip1 field. The setter only swaps that reference.
    ''' </summary>
    Public Property BRIVIVIAMenu As System.Windows.Forms.ContextMenuStrip
        Get
            Return ContextMenuStrip1
        End Get
        Set(value As System.Windows.Forms.ContextMenuStrip)
            ContextMenuStrip1 = value
        End Set
    End Property

    ''' <summary>
    ''' No local storage: the value lives in dtgControl, so reads always reflect the inner grid's
    ''' current state.
    ''' </summary>
    Public Property CeldaConError As Boolean
        Get
            Return dtgControl.CeldaConError
        End Get
        Set(value As Boolean)
            dtgControl.CeldaConError = value
        End Set
    End Property

    ''' <summary>
    ''' Swapping the combo here also changes what BRIVIVIAPaginacionCantidadRegistros and
    ''' BRIVIVIAPaginacionRegistroInicial read, since both take their input from
    ''' cmbPaginacionNumeroRegistros.Text.
    ''' </summary>
    Public Property BRIVIVIAComboBoxPaginacion As System.Windows.Forms.ToolStripComboBox
        Get
            Return cmbPaginacionNumeroRegistros
        End Get
        Set(value As System.Windows.Forms.ToolStripComboBox)
            cmbPaginacionNumeroRegistros = value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the colour in ColorFondoTotal. Nothing is repainted from this setter.
    ''' </summary>
    Public Property BRIVIVIAColorFondoTotales As System.Drawing.Color
        Get
            Return ColorFondoTotal
        End Get
        Set(value As System.Drawing.Color)
            ColorFondoTotal = value
        End Set
    End Property

    ''' <summary>
    ''' Only stores the colour in ColorLetraTotal. Nothing is repainted from this setter.
    ''' </summary>
    Public Property BRIVIVIAColorLetraTotales As System.Drawing.Color
        Get
            Return ColorLetraTotal
        End Get
        Set(value As System.Drawing.Color)
            ColorLetraTotal = value
        End Set
    End Property

    ''' <summary>
    ''' Replaces the pnlEncabezado reference. BRIVIVIAPanelEncabezadoVisible then shows or hides the
    ''' new panel.
    ''' </summary>
    Public Property BRIVIVIAPanelEncabezado As Panel
        Get
            Return pnlEncabezado
        End Get
        Set(value As Panel)
            pnlEncabezado = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns the stored flag, not pnlEncabezado.Visible. If the panel is shown or
    ''' hidden some other way, the two can disagree.
    ''' </summary>
    Public Property BRIVIVIAPanelEncabezadoVisible As Boolean
        Get
            Return _BRIVIVIAPanelEncabezadoVisible
        End Get
        Set(value As Boolean)
            _BRIVIVIAPanelEncabezadoVisible = value

            ' The header panel and PanelMinimizar are always toggled together, so the minimize
            ' strip never shows without the header.
            pnlEncabezado.Visible = value
            PanelMinimizar.Visible = value

        End Set
    End Property

    ''' <summary>
    ''' Forwarded to dtgControl, the same way CeldaConError is.
    ''' </summary>
    Public Property MensajeError As String
        Get
            Return dtgControl.MensajeError
        End Get
        Set(value As String)
            dtgControl.MensajeError = value
        End Set
    End Property

    <Category("Behaivor")>
    <Description("Define la cantidad total de registros que se tienen en la base de datos")>
    <DefaultValue(GetType(String), "")>
    Public Property CantidadTotalFilasEstimadas As Long
        Get
            Return _CantidadTotalFilasEstimadas
        End Get
        Set(value As Long)
            _CantidadTotalFilasEstimadas = value
        End Set
    End Property


    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    <Description("Permite habilitar el agrupamiento de información")>
    Public Property BRIVIVIAHabilitarAgrupacion As Boolean
        Get
            Return _HabilitarAgrupacion
        End Get
        Set(value As Boolean)
            ' Only records the flag. The setter triggers no regrouping.
            _HabilitarAgrupacion = value

        End Set
    End Property

    <DefaultValue(GetType(String), "")>
    <Description("Define si en la grilla se avanza con enter o con tabular que es el defecto de la grilla nativa de .net")>
    <Category("Behaivor")>
    Public Property BRIVIVIAAvanzarConEnterEnGrilla As Boolean
        Get
            ' Forwarded to dtgControl.AvanzaConEnter, so the inner grid decides how Enter moves
            ' between cells.
            Return dtgControl.AvanzaConEnter
        End Get
        Set(value As Boolean)
            dtgControl.AvanzaConEnter = value
        End Set
    End Property

    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    <Description("Define el sortexpressión para la carga inicial")>
    Public Property OrdenamientoEntityFramework As String

    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    <Description("Retorna la fila seleccionada en la grilla")>
    Public ReadOnly Property FilaActual As DataRow
        Get
            ' Calls BRIVIVIACurrentRow on every read, so each access re-evaluates the selection.
            Return BRIVIVIACurrentRow()
        End Get
    End Property

    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    <Description("Retorna el orden que tiene por defecto el control")>
    Public ReadOnly Property BRIVIVIAOrdenPorDefecto As String
        Get
            ' With no columns UltimoRegistro is -1, the loop is skipped, and only the fallbacks
            ' below can produce a value.
            Dim UltimoRegistro As Integer = dsDatagridControl.Columnas.Count - 1
            ' Both fields are reset on each read, so this getter has a side effect:
            ' _strOrdenamientoMostrar always matches the last expression built.
            _OrdenPorDefecto = String.Empty
            _strOrdenamientoMostrar = String.Empty
            For i As Integer = 0 To UltimoRegistro
                ' The length before this column lets the Substring below pick out only the piece
                ' this iteration appended, including any leading comma.
                Dim LargoAnterior As Integer = _OrdenPorDefecto.Length

                'Si es el último elemento
                If i = UltimoRegistro Then
                    ' In both branches a comma is added only when something has already been
                    ' accumulated. Columns whose sort suffix is empty are skipped. Example:
                    ' columns id, nombre and fecha, where nombre has an empty suffix, give
                    ' "id<suffix>,fecha<suffix>".
                    If UltimoRegistro > 0 And Not String.IsNullOrEmpty(_OrdenPorDefecto) Then
                        If Not String.IsNullOrEmpty(TipoDeOrdenamiento(dsDatagridControl.Columnas(i).tipoorden)) Then
                            _OrdenPorDefecto &= "," & dsDatagridControl.Columnas(i).nombre & TipoDeOrdenamiento(dsDatagridControl.Columnas(i).tipoorden)
                        End If

                    Else
                        If Not String.IsNullOrEmpty(TipoDeOrdenamiento(dsDatagridControl.Columnas(i).tipoorden)) Then
                            _OrdenPorDefecto &= dsDatagridControl.Columnas(i).nombre & TipoDeOrdenamiento(dsDatagridControl.Columnas(i).tipoorden)
                        End If

                    End If

                Else
                    If String.IsNullOrEmpty(_OrdenPorDefecto) Then
                        If Not String.IsNullOrEmpty(TipoDeOrdenamiento(dsDatagridControl.Columnas(i).tipoorden)) Then
                            _OrdenPorDefecto &= dsDatagridControl.Columnas(i).nombre & TipoDeOrdenamiento(dsDatagridControl.Columnas(i).tipoorden)
                        End If
                    Else
                        If Not String.IsNullOrEmpty(TipoDeOrdenamiento(dsDatagridControl.Columnas(i).tipoorden)) Then
                            _OrdenPorDefecto += "," & dsDatagridControl.Columnas(i).nombre & TipoDeOrdenamiento(dsDatagridControl.Columnas(i).tipoorden)
                        End If
                    End If
                End If

                ' Builds a display version of the same expression by swapping the column name for
                ' its title inside the piece just appended. If nothing was appended, the empty
                ' piece adds nothing.
                _strOrdenamientoMostrar &= _OrdenPorDefecto.Substring(LargoAnterior).Replace(dsDatagridControl.Columnas(i).nombre, dsDatagridControl.Columnas(i).titulo)

            Next

            'Toca chequiar si es de tipo manual y no tiene columnas con tipo de ordenamiento
            If (_TipoAdicionColumnas = TipoAdicionColumnas.Manual) And String.IsNullOrEmpty(_OrdenPorDefecto) Then
                ' Fallback for Manual mode: the first visible column sorted ascending, and only
                ' that one because of Exit For. If no column is visible, the result stays empty.
                For j As Integer = 0 To dsDatagridControl.Columnas.Count - 1
                    If dsDatagridControl.Columnas(j).visible Then
                        _OrdenPorDefecto &= dsDatagridControl.Columnas(j).nombre + TipoDeOrdenamiento(TipoOrden.Ascendente)
                        ' _OrdenPorDefecto was empty before this point, so the whole string is
                        ' just this column's piece, shown with its title.
                        _strOrdenamientoMostrar &= _OrdenPorDefecto.Replace(dsDatagridControl.Columnas(j).nombre, dsDatagridControl.Columnas(j).titulo)
                        Exit For
                    End If
                Next
            End If
            ' The Entity Framework sort is used only when both the column pass and the Manual
            ' fallback produced nothing.
            If String.IsNullOrEmpty(_OrdenPorDefecto) And _ModoDeAccesoADatos = TipoDeAccesoADatos.EntityFramework Then
                _OrdenPorDefecto = _OrdenamientoEntityFramework
            End If
            Return _OrdenPorDefecto
        End Get
    End Property

    'Para la paginación del formulario

    Private _PaginacionRegistroInicial As Long

    <Description("Retorna la cantidad de registros a paginar")>
    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    Public ReadOnly Property BRIVIVIAPaginacionCantidadRegistros As Integer
        Get
            _PaginacionCantidadRegistros = 50
            If cmbPaginacionNumeroRegistros.Text.ToLower = "todos" Then
                _PaginacionCantidadRegistros = Integer.MaxValue
            ElseIf IsNumeric(cmbPaginacionNumeroRegistros.Text) Then
                ' CInt rounds fractional text half to even, so "12.5" gives 12. Numeric text
                ' outside the Integer range throws OverflowException.
                _PaginacionCantidadRegistros = CInt(cmbPaginacionNumeroRegistros.Text)
            End If
            Return _PaginacionCantidadRegistros
        End Get
    End Property

    <DefaultValue(GetType(String), "")><Category("Behaivor")>
    <Description("Retorna el indice del registro inicial desde donde se va a empezar a paginar")>
    Public ReadOnly Property BRIVIVIAPaginacionRegistroInicial(Initialize As Boolean) As Integer
        Get
            ' Every read records the Initialize argument in _InitializeDatasource, so this getter
            ' also changes state.
            _InitializeDatasource = Initialize
            If Initialize Then

                ' Initializing resets paging to the first record and clears filters through
                ' BorrarFiltros, so reading with True is not side-effect free.
                numPaginacionRegistroInicial = 0
                BorrarFiltros()

            Else
                If cmbPaginacionNumeroRegistros.Text = TipoPaginacion.Todos.ToString Then
                    numPaginacionRegistroInicial = 0
                End If
            End If
            ' When neither reset applies, the current numPaginacionRegistroInicial is returned
            ' unchanged.
            Return numPaginacionRegistroInicial
        End Get
    End Property

    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    <Description("Indica el tipo de edición que se va a utilizar para modificar un registro")>
    Public Property BRIVIVIATipoDeEdicion As TipoEdicion
        Get
            Return _TipoEdicion
        End Get
        Set(value As TipoEdicion)
            _TipoEdicion = value
            ' btnEditar is also shown or hidden by BRIVIVIAPermiteEditar. Whichever of the two
            ' properties is set last decides its visibility.
            If _TipoEdicion = TipoEdicion.NoEditable Then
                ' Only NoEditable hides the button. Every other TipoEdicion value shows it.
                btnEditar.Visible = False
            Else
                btnEditar.Visible = True
            End If
        End Set
    End Property

    <Description("Indica el tipo de adicion que se va a utilizar para agregar un registro")>
    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    Public Property BRIVIVIATipoDeAdicion As TipoAdicion
        Get
            Return _TipoAdicion
        End Get
        Set(value As TipoAdicion)
            _TipoAdicion = value
            ' btnAgregar is also driven by BRIVIVIAPermiteAgregar. The last of the two setters to
            ' run decides whether it shows.
            If _TipoAdicion = TipoAdicion.NoPermiteAdicion Then
                ' Only NoPermiteAdicion hides the button. Every other TipoAdicion value shows it.
                btnAgregar.Visible = False
            Else
                btnAgregar.Visible = True
            End If

        End Set
    End Property

    <Description("Contexto")>
    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    Public Property BRIVIVIAContexto As Object
        Get
            ' Held by dtgControl. This property keeps no reference of its own.
            Return dtgControl.BRIVIVIAContexto
        End Get
        Set(value As Object)
            dtgControl.BRIVIVIAContexto = value
        End Set
    End Property

    <Description("Tipo de acceso a datos, por contexto o por procedimiento")>
    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    Public Property BRIVIVIAModoDeAccesoADatos As TipoDeAccesoADatos
        Get
            Return _ModoDeAccesoADatos
        End Get
        Set(value As TipoDeAccesoADatos)
            ' EntityFramework mode enables the OrdenamientoEntityFramework fallback in
            ' BRIVIVIAOrdenPorDefecto.
            _ModoDeAccesoADatos = value
        End Set
    End Property

    <Category("Behaivor")>
    <Description("Modo de adicionar las columnas a la grilla, puede ser de tipo Manual (Definidas por el usuario) o Automatico (Definidas por el datasource)")>
    <DefaultValue(GetType(String), "")>
    Public Property BRIVIVIATipoAdicionColumnas As TipoAdicionColumnas
        Get
            Return _TipoAdicionColumnas
        End Get
        Set(value As TipoAdicionColumnas)
            ' Manual mode enables the first-visible-column fallback in BRIVIVIAOrdenPorDefecto
            ' when no column carries a sort type.
            _TipoAdicionColumnas = value
        End Set
    End Property

    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    <Description("Modo de editar valores en la grilla)")>
    Public Property BRIVIVIAEditarConDobleClic As Boolean
        Get
            Return _EditarConDobleClic
        End Get
        Set(value As Boolean)
            ' Only stores the flag. The setter changes no control.
            _EditarConDobleClic = value
        End Set
    End Property

    <Description("Activa o inactiva el boton agregar")>
    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    Public Property BRIVIVIAPermiteAgregar As Boolean
        Get
            Return _PermiteAgregar
        End Get
        Set(value As Boolean)
            _PermiteAgregar = value
            ' Shares btnAgregar with BRIVIVIATipoDeAdicion, so the last setter to run wins.
            btnAgregar.Visible = _PermiteAgregar
        End Set
    End Property

    <Description("Activa o inactiva el boton grafico")>
    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    Public Property BRIVIVIAPermiteGrafico As Boolean
        Get
            Return _PermiteGrafico
        End Get
        Set(value As Boolean)
            _PermiteGrafico = value
            ' btnGrafico is driven only by this setter, so its visibility always matches the flag.
            btnGrafico.Visible = _PermiteGrafico
        End Set
    End Property

    <Description("Retorna el filtro aplicado")>
    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    Public Property Filtro As String
        Get
            Return _Filtro
        End Get
        Set(value As String)
            ' Plain storage. The setter applies no filter to the grid.
            _Filtro = value
        End Set
    End Property

    <Description("Activa o inactiva el boton editar")>
    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    Public Property BRIVIVIAPermiteEditar As Boolean
        Get
            Return _PermiteEditar
        End Get
        Set(value As Boolean)
            _PermiteEditar = value
            ' Shares btnEditar with BRIVIVIATipoDeEdicion, so the last setter to run wins.
            btnEditar.Visible = _PermiteEditar

        End Set
    End Property

    <Description("Define el color de fondo para la celda en edición")>
    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    Public Property BRIVIVIAColorGrillaEdicion As Color
        Get
            Return _ColorGrillaEdicion
        End Get
        Set(value As Color)
            ' Only stores the colour. No cell is recoloured from this setter.
            _ColorGrillaEdicion = value

        End Set
    End Property

    <Description("Define el color de fondo para las celdas de solo lectura")>
    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    Public Property BRIVIVIAColorGrillaSoloLectura As Color
        Get
            Return _ColorGrillaSoloLectura
        End Get
        Set(value As Color)
            ' Only stores the colour. No cell is recoloured from this setter.
            _ColorGrillaSoloLectura = value
        End Set
    End Property


    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    <Description("Define la cantidad maxima de registros a mostrar en el menú ver columnas")>
    Public Property BRIVIVIAVerColumnasCantidadMaxima As Integer
        Get
            Return _VerColumnasCantidadMaxima
        End Get
        Set(value As Integer)

            ' Stored without a range check, so zero or negative values are kept as given.
            _VerColumnasCantidadMaxima = value
        End Set
    End Property

    <DefaultValue(GetType(String), "")>
    <Category("Behaivor")>
    <Description("Permite visualizar todas las columnas en el menú de ver columnas")>
    Public Property CCLverColumnasVisualizarTodas As Boolean
        Get
            Return _VerColumnasVisualizarTodas
        End Get
        Set(value As Boolean)
            ' Only stores the flag for the column menu. The setter builds no menu entries.
            _VerColumnasVisualizarTodas = value
        End Set
    End Property

    <Description("Activa o inactiva el boton eliminar")>
    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    Public Property BRIVIVIAPermiteEliminar As Boolean
        Get
            Return _PermiteEliminar
        End Get
        Set(value As Boolean)
            _PermiteEliminar = value
            ' btnEliminar is driven only by this setter, so its visibility always follows the
            ' flag.
            btnEliminar.Visible = _PermiteEliminar
        End Set
    End Property

    <Description("Activa o inactiva el boton exportar")>
    <Category("Behaivor")>
    <DefaultValue(GetType(String), "")>
    Public Property BRIVIVIAPermiteExportar As Boolean
        Get
            Return _PermiteExportar
        End Get
        Set(value As Boolean)
            _PermiteExportar = value
            ' btnExportar is also driven by BRIVIVIAPermiteExportarExcel. The button shows the
            ' value of whichever of the two was set last.
            btnExportar.Visible = _PermiteExportar

        End Set
    End Property

    <DefaultValue(GetType(String), "")>
    <Description("Activa o inactiva el boton exportar a MS Excel")>
    <Category("Behaivor")>
    Public Property BRIVIVIAPermiteExportarExcel As Boolean
        Get
            Return _PermiteExportarExcel
        End Get
        Set(value As Boolean)
            _PermiteExportarExcel = value
            ' Writes to the same btnExportar as BRIVIVIAPermiteExportar, so setting one overrides
            ' the other's effect on the button.
            btnExportar.Visible = _PermiteExportarExcel
        End Set
    End Property

#End Region
End Class
