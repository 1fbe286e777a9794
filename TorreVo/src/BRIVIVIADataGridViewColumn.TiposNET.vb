<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Public Class BRIVIVIADataGridviewColumnCollection
    Inherits System.Windows.Forms.DataGridViewColumnCollection

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.  Do not modify it
    ' using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
    End Sub

#Region "Funciones y Proceidmientos Personalizados"

    Private _dtgControl As BRIVIVIADataGridView = Nothing

    ''' <summary>
    ''' The grid goes to the base collection, which ties the columns to that grid.
    ''' </summary>
    Public Sub New(dtgControl As BRIVIVIADataGridView)
        MyBase.New(dtgControl)
        _dtgControl = dtgControl
        InitializeComponent()
    End Sub

#End Region

#Region "Métodos Sobreescritos"

    ''' <summary>
    ''' These overloads only forward to the base Add and return its index. Column kinds without an
    ''' overload here still reach the inherited Add.
    ''' </summary>
    Overloads Function Add(ByVal dataGridViewColumn As BRIVIVIADataGridViewColumn) As Integer
        Add = MyBase.Add(dataGridViewColumn)
    End Function

    Overloads Function Add(ByVal dataGridViewComboBoxColumn As BRIVIVIADataGridViewComboBoxColumn) As Integer
        Add = MyBase.Add(dataGridViewComboBoxColumn)
    End Function

    Overloads Function Add(ByVal dataGridViewCheckBoxColumn As BRIVIVIADataGridViewCheckBoxColumn) As Integer
        Add = MyBase.Add(dataGridViewCheckBoxColumn)
    End Function

#End Region

End Class
