''' <summary>
''' Reads one spreadsheet sheet of person and employee rows into a list of VMTN_PERSON_EMPLOYEE_VO1
''' objects and shows them in a read-only grid. StartWorker1 starts a BackgroundWorker. Its DoWork
''' calls Initialize with the hashtable given to the constructor, and Initialize loads the sheet
''' when tipoArchivo is xls or xlsx. RunWorkerCompleted binds drlist to DataGridView1, lays out the
''' columns, re-enables the parent InterfaceItemsIBMDI buttons and passes it UId and the row count.
''' GetParametros hands the raw DataTable t and lcp back through the same hashtable. The form must
''' sit inside an InterfaceItemsIBMDI, because each parent access uses DirectCast.
''' </summary>
Public Class InterfaceItemsIBForm2

    'Variables globales
    Private ctx As SecurityContext
    ''' <summary>
    ''' Replaced by the constructor argument, so it is Nothing when that optional argument is
    ''' omitted, yet Initialize and GetParametros index it directly; callers must pass a table.
    ''' </summary>
    Private parametros As New Hashtable
    ''' <summary>
    ''' Returned under the key ColumnsProperties by GetParametros, after entries labelled Permitido
    ''' are updated.
    ''' </summary>
    Dim lcp As New List(Of ColumnProperty)
    ''' <summary>
    ''' First table read from the sheet, with every column as the provider returned it;
    ''' GetParametros hands it out under the key table.
    ''' </summary>
    Public t As DataTable
    Dim DataSource As DataTable
    Public UId As String
    ''' <summary>
    ''' Row count of t as text. For example, a sheet with 25 data rows gives "25".
    ''' </summary>
    Dim CountRegister As String
    Dim htItems As New Hashtable
    Dim htsItems As New Hashtable
    Dim htsUoms As New Hashtable
    Dim htsItemTypes As New Hashtable
    ''' <summary>
    ''' One object per sheet row, in sheet order. loadRangeFromXls appends without clearing, so a
    ''' second load adds rows after the first ones.
    ''' </summary>
    Private drlist As New List(Of VMTN_PERSON_EMPLOYEE_VO1)

    Public Sub New(ByVal ctx As SecurityContext, ByRef Uid As String, Optional ByVal parametros As Hashtable = Nothing)
        Me.ctx = ctx
        Me.UId = Uid
        Me.parametros = parametros
        ' La llamada a InitializeComponent() es necesaria para el diseñador.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Replaces ctx, then loads only when tipoArchivo is xls or xlsx, reading the keys archivo and
    ''' hoja. Any other value skips loading and leaves drlist as it was.
    ''' </summary>
    Public Sub Initialize(ByRef _ctx As SecurityContext, ByVal parametros As Hashtable)

        ctx = _ctx

        'Verifica parametros para la carga de archivo
        If parametros("tipoArchivo") = "xls" Or parametros("tipoArchivo") = "xlsx" Then
            loadRangeFromXls(parametros("archivo"), parametros("hoja"), parametros("tipoArchivo"))
        End If

        SetResources()

    End Sub

    Private Sub SetResources()
        Me.Name = "Interfaz Terceros/Empleado"
    End Sub

    Private Sub InterfaceItemsForm2_Activated(sender As Object, e As EventArgs) Handles Me.Activated
        Me.WindowState = FormWindowState.Maximized
    End Sub


    ''' <summary>
    ''' Maps cells by position 0 to 19, not by header text, so the sheet columns must follow the
    ''' order used in ApplyCustomStyleDG1. A sheet with fewer columns throws on Dr(n), and the
    ''' rethrow reaches DoWork.
    ''' </summary>
    Private Sub loadRangeFromXls(sFileName As String, sSheetName As String, sFileExt As String)
        Try
            'Constantes para la carga de archivos xls,xlsx
            If IO.File.Exists(sFileName) Then

                Dim strConn As String = ""
                ' xlsx goes through the ACE provider; every other extension uses Jet 4.0.
                If sFileExt = "xlsx" Then
                    strConn = "Provider=Microsoft.ACE.OLEDB.12.0; Data Source=" & sFileName & "; Extended Properties=""Excel 12.0 xml;Excel 12.0 Xml; HDR=Yes"""
                Else
                    strConn = "provider=Microsoft.Jet.OLEDB.4.0; data source=" & sFileName & "; Extended Properties=Excel 8.0;"
                End If

                Dim ocConn As New OleDb.OleDbConnection(strConn)
                ' The hoja value is put inside the brackets unchanged, so it must already be in
                ' the form the Excel provider accepts, such as a worksheet name ending in $.
                Dim sSQL As String = "SELECT * FROM [" & sSheetName & "]"
                Dim oa As New OleDb.OleDbDataAdapter(sSQL, ocConn)
                Dim sData As New DataSet
                ' Fill opens the closed connection itself and closes it again when done.
                oa.Fill(sData)
                ocConn.Close()

                t = sData.Tables(0)
                System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
                Me.CountRegister = t.Rows.Count.ToString

                Dim Dr As DataRow
                For Each Dr In sData.Tables(0).Rows
                    Dim per As New VMTN_PERSON_EMPLOYEE_VO1
                    per.PER_UID = Dr(0).ToString
                    ' An empty cell becomes a null Long and "12" becomes 12. Non-numeric text such
                    ' as "abc" makes Convert.ToInt64 throw, which ends the whole load.
                    per.PER_UID_TYPE_ID = If(Dr(1).ToString = "", CType(Nothing, Long?), Convert.ToInt64(Dr(1)))
                    per.PER_FIRST_NAME = Dr(2).ToString
                    per.PER_LAST_NAME = Dr(3).ToString
                    per.PER_ADDRESS = Dr(4).ToString
                    If Dr(5).ToString = "" Then
                        per.PER_GENDER_ID = Nothing
                    Else
                        per.PER_GENDER_ID = Convert.ToInt64(Dr(5))
                    End If
                    per.PER_PHONE = Dr(6).ToString
                    If Dr(7).ToString = "" Then
                        per.PER_CITY_ID = Nothing
                    Else
                        per.PER_CITY_ID = Convert.ToInt64(Dr(7))
                    End If

                    ' Kept as the cell's text, with no conversion.
                    per.PER_ENABLED = Dr(8).ToString
                    If Dr(9).ToString = "" Then
                        per.EMP_BRANCH_ID = Nothing
                    Else
                        per.EMP_BRANCH_ID = Convert.ToInt64(Dr(9))
                    End If

                    If Dr(10).ToString = "" Then
                        per.EMP_DEPARTMENT_ID = Nothing
                    Else
                        per.EMP_DEPARTMENT_ID = Convert.ToInt64(Dr(10))
                    End If

                    If Dr(11).ToString = "" Then
                        per.EMP_GROUP_ID = Nothing
                    Else
                        per.EMP_GROUP_ID = Convert.ToInt64(Dr(11))
                    End If

                    If Dr(12).ToString = "" Then
                        per.EMP_ROLE_ID = Nothing
                    Else
                        per.EMP_ROLE_ID = Convert.ToInt64(Dr(12))
                    End If

                    If Dr(13).ToString = "" Then
                        per.EMP_REPORT_TO = Nothing
                    Else
                        per.EMP_REPORT_TO = Convert.ToInt64(Dr(13))
                    End If

                    per.EMP_EMAIL = Dr(14).ToString
                    per.EMP_PHONE = Dr(15).ToString

                    If Dr(16).ToString = "" Then
                        per.EMP_BIRTH_DATE = Nothing
                    Else
                        ' Unlike the numeric columns, text that is not a date becomes Nothing
                        ' instead of failing the load.
                        If IsDate(Dr(16)) Then
                            per.EMP_BIRTH_DATE = Convert.ToDateTime(Dr(16))
                        Else
                            per.EMP_BIRTH_DATE = Nothing
                        End If
                    End If

                    ' Convert.ToInt64 rounds a fractional cell, so 1500.6 is stored as 1501.
                    per.EMP_SALARY = If(Dr(17).ToString = "", CType(Nothing, Long?), Convert.ToInt64(Dr(17)))

                    If Dr(18).ToString = "" Then
                        per.EMP_HIRE_DATE = Nothing
                    Else
                        If IsDate(Dr(18)) Then
                            per.EMP_HIRE_DATE = Convert.ToDateTime(Dr(18))
                        Else
                            per.EMP_HIRE_DATE = Nothing
                        End If
                    End If


                    per.EMP_ENABLED = Dr(19).ToString

                    drlist.Add(per)
                Next

            Else
                ' No exception is raised here, so DoWork does not clear drlist and completion
                ' binds whatever the list already holds.
                MsgBox("No se ha encontrado el archivo:" & sFileName, MsgBoxStyle.Exclamation)

            End If
        Catch ex As Exception
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Only empties htItems; drlist and the grid are untouched.
    ''' </summary>
    Private Sub LoadMoves()
        If Not htItems Is Nothing Then
            htItems.Clear()
        End If
    End Sub

    ''' <summary>
    ''' Returns the form's own list, so changes made by the caller show in the form's data.
    ''' </summary>
    Public Function getListPersonEmployee() As List(Of VMTN_PERSON_EMPLOYEE_VO1)
        Return drlist
    End Function

    ''' <summary>
    ''' Removing both keys before adding them again keeps Hashtable.Add from throwing on a duplicate
    ''' key when this runs more than once. The hashtable returned is the same one the form received.
    ''' </summary>
    Public Function GetParametros() As Hashtable

        'Es una grilla simple no tiene SelectedRow
        If parametros.ContainsKey("table") Then
            parametros.Remove("table")
        End If

        If parametros.ContainsKey("ColumnsProperties") Then
            parametros.Remove("ColumnsProperties")
        End If

        'Actualiza el valor de los chk 
        For Each cp As ColumnProperty In lcp
            If cp.ColumnLabel = "Permitido" Then
                cp.Update(cp)
            End If
        Next


        ' t is Nothing if no sheet was loaded.
        parametros.Add("table", t)
        parametros.Add("ColumnsProperties", lcp)

        Return parametros


    End Function

    ''' <summary>
    ''' Looks the column up by name, so the name must match a column the grid generated from a
    ''' property of the bound object. Columns are read-only and left-aligned unless told otherwise.
    ''' </summary>
    Private Sub ApplyCustomStyleDColumn(ColumnName As String, Header As String, Width As Integer, Index As Integer, Optional IsReadOnly As Boolean = True, Optional Align As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft)
        DataGridView1.Columns(ColumnName).Visible = True
        DataGridView1.Columns(ColumnName).HeaderText = Header
        DataGridView1.Columns(ColumnName).Width = Width
        DataGridView1.Columns(ColumnName).DisplayIndex = Index
        DataGridView1.Columns(ColumnName).ReadOnly = IsReadOnly
        DataGridView1.Columns(ColumnName).DefaultCellStyle.Alignment = Align
    End Sub

    Private Sub ApplyCustomStyleDG1()
        Try
            For Each col As DataGridViewColumn In DataGridView1.Columns
                col.Visible = False
            Next

            ApplyCustomStyleDColumn("PER_UID", "Identificación", 70, 0, True)
            ApplyCustomStyleDColumn("PER_UID_TYPE_ID", "Tipo Identificación", 60, 1, True)
            ApplyCustomStyleDColumn("PER_FIRST_NAME", "Nombres", 60, 2, True)
            ApplyCustomStyleDColumn("PER_LAST_NAME", "Apellidos", 60, 3, True)
            ApplyCustomStyleDColumn("PER_ADDRESS", "Dirección", 60, 4, True)
            ApplyCustomStyleDColumn("PER_GENDER_ID", "Genero", 60, 5, True)
            ApplyCustomStyleDColumn("PER_PHONE", "Telefono Tercero", 60, 6, True)
            ApplyCustomStyleDColumn("PER_CITY_ID", "Ciudad", 60, 7, True)
            ApplyCustomStyleDColumn("PER_ENABLED", "Habilitado", 60, 8, True)
            ApplyCustomStyleDColumn("EMP_BRANCH_ID", "Sucursal", 60, 9, True)
            ApplyCustomStyleDColumn("EMP_DEPARTMENT_ID", "Departamento", 60, 10, True)
            ApplyCustomStyleDColumn("EMP_GROUP_ID", "Grupo", 60, 11, True)
            ApplyCustomStyleDColumn("EMP_ROLE_ID", "Rol", 60, 12, True)
            ApplyCustomStyleDColumn("EMP_REPORT_TO", "Jefe Inmediato", 60, 13, True)
            ApplyCustomStyleDColumn("EMP_EMAIL", "Email", 60, 14, True)
            ApplyCustomStyleDColumn("EMP_PHONE", "Telefono Empleado", 60, 15, True)
            ApplyCustomStyleDColumn("EMP_BIRTH_DATE", "Fecha Nacimiento", 60, 16, True)
            ApplyCustomStyleDColumn("EMP_SALARY", "Salario", 60, 17, True)
            ApplyCustomStyleDColumn("EMP_HIRE_DATE", "Fecha Ingreso", 60, 18, True)
            ApplyCustomStyleDColumn("EMP_ENABLED", "Habilitado", 60, 19, True)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Shadows the base Show and only clears htItems afterwards; loading still needs StartWorker1.
    ''' </summary>
    Public Overloads Sub Show()
        MyBase.Show()
        LoadMoves()
    End Sub

    Private Sub InterfaceItemsForm2_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Me.WindowState = FormWindowState.Maximized
    End Sub


    Private WithEvents BackgroundWorker1 As New System.ComponentModel.BackgroundWorker

    ''' <summary>
    ''' A call made while the worker is running does nothing. Back and Next on the parent stay
    ''' disabled until RunWorkerCompleted turns them on again.
    ''' </summary>
    Public Sub StartWorker1()
        If BackgroundWorker1.IsBusy Then
            'NOOP
        Else
            LoadingCircle1.NumberSpoke = 90
            LoadingCircle1.SpokeThickness = 3
            LoadingCircle1.InnerCircleRadius = 20
            LoadingCircle1.OuterCircleRadius = 25
            LoadingCircle1.RotationSpeed = 10
            LoadingCircle1.Visible = True
            LoadingCircle1.Active = True
            BackgroundWorker1.RunWorkerAsync()
            DirectCast(Me.ParentForm, InterfaceItemsIBMDI).BtnBack.Enabled = False
            DirectCast(Me.ParentForm, InterfaceItemsIBMDI).BtnNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Any exception from loading ends here: it is shown and no row of the failed sheet is kept, so
    ''' RunWorkerCompleted binds an empty list and no part of the sheet goes on to be saved.
    ''' </summary>
    Private Sub BackgroundWorker1_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        Try
            Initialize(ctx, parametros)
        Catch ex As Exception
            drlist.Clear()
            MessageBox.Show(ex.Message, "Alert", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
        End Try
    End Sub

    ''' <summary>
    ''' Binding a List makes the grid generate a column for each public property, which
    ''' ApplyCustomStyleDG1 then arranges. CountRegister keeps its earlier value when no sheet was
    ''' read.
    ''' </summary>
    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Try
            LoadingCircle1.Visible = False
            LoadingCircle1.Active = False
            DataGridView1.DataSource = drlist
            Call ApplyCustomStyleDG1()
            DirectCast(Me.ParentForm, InterfaceItemsIBMDI).BtnBack.Enabled = True
            DirectCast(Me.ParentForm, InterfaceItemsIBMDI).BtnNext.Enabled = True
            DirectCast(Me.ParentForm, InterfaceItemsIBMDI).Uid = UId
            DirectCast(Me.ParentForm, InterfaceItemsIBMDI).CountRegister = CountRegister

        Catch ex As Exception
            Throw
        End Try
    End Sub


End Class
