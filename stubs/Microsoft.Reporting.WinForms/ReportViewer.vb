' STAND-IN for the ReportViewer control for Windows Forms (Microsoft.Reporting.WinForms), a report
' renderer that is not served for net48. Only the members QueryRecordsForm_Reports calls. It does not lay
' out the report: RefreshReport shows the parameters it was given and, for each data source, its rows
' in a grid (a Byte() photo as its image), one tab each. Like the real control, SetParameters rejects a parameter that the report
' definition (the embedded .rdlc named by ReportEmbeddedResource) does not declare.
Imports System.Collections.ObjectModel
Imports System.Windows.Forms
Imports System.Xml.Linq

Namespace Microsoft.Reporting.WinForms

    Public Class ReportViewer
        Inherits UserControl

        Private ReadOnly Tabs As New TabControl With {.Dock = DockStyle.Fill}
        Public ReadOnly Property LocalReport As LocalReport

        Public Sub New()
            LocalReport = New LocalReport(Me)
            Controls.Add(Tabs)
        End Sub

        Public Sub RefreshReport()
            Tabs.TabPages.Clear()
            Dim parametros As New TabPage("Parameters")
            parametros.Controls.Add(New TextBox With {.Dock = DockStyle.Fill, .Multiline = True, .ReadOnly = True, .ScrollBars = ScrollBars.Both,
                .Text = String.Join(Environment.NewLine, LocalReport.Parameters.Select(Function(p) p.Name & " = " & String.Join(", ", p.Values)))})
            Tabs.TabPages.Add(parametros)
            For Each ds In LocalReport.DataSources
                Dim pagina As New TabPage(ds.Name)
                pagina.Controls.Add(Grid(ds.Value))
                Tabs.TabPages.Add(pagina)
            Next
        End Sub

        ' A grid of the rows' public properties; a Byte() (a photo) shows as the image it holds.
        Private Shared Function Grid(filas As IEnumerable) As DataGridView
            Dim g As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AutoGenerateColumns = False}
            Dim primera = filas.Cast(Of Object)().FirstOrDefault()
            If primera IsNot Nothing Then
                For Each p In primera.GetType().GetProperties()
                    Dim c As DataGridViewColumn = New DataGridViewTextBoxColumn
                    If p.PropertyType Is GetType(Byte()) Then
                        c = New DataGridViewImageColumn With {.ImageLayout = DataGridViewImageCellLayout.Zoom}
                        g.RowTemplate.Height = 90
                    End If
                    c.DataPropertyName = p.Name
                    c.HeaderText = p.Name
                    g.Columns.Add(c)
                Next
            End If
            AddHandler g.CellFormatting, Sub(sender, e) e.FormattingApplied = e.FormattingApplied OrElse e.Value Is Nothing ' no photo: an empty cell
            g.DataSource = filas
            Return g
        End Function
    End Class

    Public Class LocalReport
        Private ReadOnly Viewer As ReportViewer
        Friend ReadOnly Parameters As New List(Of ReportParameter)
        Public Property ReportEmbeddedResource As String
        Public ReadOnly Property DataSources As New Collection(Of ReportDataSource)

        Friend Sub New(viewer As ReportViewer)
            Me.Viewer = viewer
        End Sub

        Public Sub SetParameters(parameters As IEnumerable(Of ReportParameter))
            Dim declarados = DeclaredParameters()
            For Each p In parameters
                If Not declarados.Contains(p.Name) Then
                    Throw New ArgumentException("The report parameter '" & p.Name & "' is not declared in " & ReportEmbeddedResource & ".")
                End If
                Me.Parameters.RemoveAll(Function(x) x.Name = p.Name)
                Me.Parameters.Add(p)
            Next
        End Sub

        Public Sub Refresh()
            Viewer.RefreshReport()
        End Sub

        ' The ReportParameter names of the report definition, found in any loaded assembly.
        Private Function DeclaredParameters() As List(Of String)
            For Each a In AppDomain.CurrentDomain.GetAssemblies().Where(Function(x) Not x.IsDynamic)
                Using s = a.GetManifestResourceStream(ReportEmbeddedResource)
                    If s IsNot Nothing Then
                        Return XDocument.Load(s).Descendants().Where(Function(e) e.Name.LocalName = "ReportParameter").Select(Function(e) e.Attribute("Name").Value).ToList()
                    End If
                End Using
            Next
            Throw New InvalidOperationException("The report definition '" & ReportEmbeddedResource & "' was not found.")
        End Function
    End Class

    Public Class ReportParameter
        Public ReadOnly Property Name As String
        Public ReadOnly Property Values As New List(Of String)

        Public Sub New(name As String, value As String)
            Me.Name = name
            Values.Add(value)
        End Sub
    End Class

    Public Class ReportDataSource
        Public ReadOnly Property Name As String
        Public ReadOnly Property Value As IEnumerable

        Public Sub New(name As String, dataSourceValue As IEnumerable)
            Me.Name = name
            Value = dataSourceValue
        End Sub
    End Class

End Namespace
