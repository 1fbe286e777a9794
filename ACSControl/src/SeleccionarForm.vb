Imports System.Resources

''' <summary>
''' Base of the selection dialogs of SecurityFormAdvanced: a name filter, a list with a check box per
''' row, Accept and Close. ShowDialog returns the checked rows, or an empty list when the dialog is
''' closed without Accept, so the caller can loop over the result either way.
''' </summary>
Public MustInherit Class SeleccionarForm(Of T)
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' A new context made by this dialog, not one passed in; the GetList overrides build their DAOs
    ''' on it, so every search reads through this one context.
    ''' </summary>
    Protected Context As AcsContext

    Friend WithEvents LblNameFilter As New Label
    Friend WithEvents TxtNameFilter As New TextBox
    ''' <summary>
    ''' Rows are MyListViewItem objects, so each row carries its item in ValueItem and ShowDialog
    ''' can hand the checked items back.
    ''' </summary>
    Friend WithEvents LswItems As New MyListView
    Friend WithEvents BtnAccept As New Button
    Friend WithEvents BtnClose As New Button

    ''' <summary>
    ''' The three keys name resource strings: the dialog title, the text shared by the filter label
    ''' and the first column, and the second column's header.
    ''' </summary>
    Protected Sub New(TitleKey As String, NameKey As String, DescriptionKey As String)

        Context = New AcsContext

        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.StartPosition = FormStartPosition.CenterParent
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ShowInTaskbar = False
        Me.ClientSize = New Size(384, 367)

        LblNameFilter.Location = New Point(12, 15)
        LblNameFilter.AutoSize = True
        TxtNameFilter.Location = New Point(120, 12)
        TxtNameFilter.Size = New Size(252, 20)

        LswItems.Location = New Point(12, 40)
        LswItems.Size = New Size(360, 280)
        LswItems.View = View.Details
        LswItems.CheckBoxes = True
        LswItems.FullRowSelect = True
        LswItems.GridLines = True
        ' Column headers start blank; the resource strings fill them at the end of the
        ' constructor.
        LswItems.Columns.Add("", 150)
        LswItems.Columns.Add("", 190)

        BtnAccept.Location = New Point(216, 332)
        BtnAccept.Size = New Size(75, 23)
        ' Setting DialogResult on the buttons closes the dialog with OK or Cancel without click
        ' handlers; ShowDialog below reads rows only on OK.
        BtnAccept.DialogResult = DialogResult.OK
        BtnClose.Location = New Point(297, 332)
        BtnClose.Size = New Size(75, 23)
        BtnClose.DialogResult = DialogResult.Cancel

        Me.Controls.AddRange(New Control() {LblNameFilter, TxtNameFilter, LswItems, BtnAccept, BtnClose})
        Me.AcceptButton = BtnAccept
        Me.CancelButton = BtnClose

        ' Texts come from the ResX file at My.Resources.langFile; a key missing from it gives
        ' Nothing, which shows as empty text.
        Using resourceVariables As New ResXResourceSet(My.Resources.langFile)
            Me.Text = resourceVariables.GetString(TitleKey)
            Me.LblNameFilter.Text = resourceVariables.GetString(NameKey)
            Me.LswItems.Columns(0).Text = resourceVariables.GetString(NameKey)
            Me.LswItems.Columns(1).Text = resourceVariables.GetString(DescriptionKey)
            Me.BtnAccept.Text = resourceVariables.GetString("AppAccept")
            Me.BtnClose.Text = resourceVariables.GetString("AppClose")
        End Using

    End Sub

    ''' <summary>
    ''' The rows that can be picked whose name contains Name.
    ''' </summary>
    Protected MustOverride Function GetList(Name As String) As List(Of T)

    ''' <summary>
    ''' Name and description shown for a row.
    ''' </summary>
    Protected MustOverride Function GetTexts(o As T) As String()

    ''' <summary>
    ''' Shadows, not Overrides, so this list-returning version runs only when called through this
    ''' type; through a Form reference the base ShowDialog runs instead.
    ''' </summary>
    Public Shadows Function ShowDialog() As List(Of T)
        Dim Result As New List(Of T)
        If MyBase.ShowDialog() = DialogResult.OK Then
            ' Only rows checked under the last filter come back, because Search clears the list on
            ' each filter change, e.g. a row checked under "a" is lost after typing "ab".
            For Each Item As MyListViewItem In LswItems.CheckedItems
                Result.Add(Item.ValueItem)
            Next
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Rebuilds the list from scratch on each call. GetTexts must return at least two strings;
    ''' fewer throws, and that or any GetList failure lands in the message box with the list left as
    ''' far as it got.
    ''' </summary>
    Private Sub Search()
        Try
            Me.Cursor = Cursors.WaitCursor
            LswItems.Items.Clear()
            For Each o In GetList(TxtNameFilter.Text)
                Dim Texts = GetTexts(o)
                Dim Item As New MyListViewItem()
                Item.ValueItem = o
                Item.Text = Texts(0)
                Item.SubItems.Add(Texts(1))
                LswItems.Items.Add(Item)
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Finally
            ' Finally restores the cursor whether the search succeeded or failed.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The first search runs on Load with the still empty filter text, so the list is filled before
    ''' the dialog appears.
    ''' </summary>
    Private Sub SeleccionarForm_Load(sender As Object, e As EventArgs) Handles Me.Load
        Search()
    End Sub

    ''' <summary>
    ''' Each keystroke reruns the query; typing "ab" calls GetList twice, for "a" and then "ab".
    ''' </summary>
    Private Sub TxtNameFilter_TextChanged(sender As Object, e As EventArgs) Handles TxtNameFilter.TextChanged
        Search()
    End Sub

End Class
