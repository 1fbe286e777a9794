Imports System.Drawing.Printing

Public Class PrintTextDocument
    Inherits PrintDocument

    ''' <summary>
    ''' One piece of a printed row: its text, its font, and whether it closes the row. Pieces with
    ''' NewLine False are drawn left to right on the same row until a piece with NewLine True ends
    ''' it.
    ''' </summary>
    Private Class LineString
        Public Text As String
        Public Font As Font
        Public NewLine As Boolean

        Public Sub New(ByVal Text As String, ByVal Font As Font, Optional NewLine As Boolean = True)
            Me.Text = Text
            Me.Font = Font
            Me.NewLine = NewLine
        End Sub
    End Class

    ''' <summary>
    ''' Width of a row in characters. prt_PrintPage divides the printable width by it to get the
    ''' step per character, and NewLine and LineDots pad their rows to this length.
    ''' </summary>
    Dim DocumentWidth As Integer = 40
    ''' <summary>
    ''' Vertical drawing position. prt_PrintPage resets it to the top margin at the start of each
    ''' page.
    ''' </summary>
    Dim yPos As Single
    ''' <summary>
    ''' Rows to print, built by SampleContent. It stays Nothing until SampleContent runs, so
    ''' SampleContent must be called before PrintDocument.
    ''' </summary>
    Dim Document As List(Of LineString)

    ''' <summary>
    ''' Selects the conversion FormatText applies before padding. General leaves the text unchanged.
    ''' </summary>
    Private Enum TextFormats
        General = 0
        Number = 1
        Currency = 2
        Percent = 3
    End Enum

    ''' <summary>
    ''' Replaces Document with a fixed receipt layout. The fonts held by the previous content are
    ''' disposed first, because the list owns them.
    ''' </summary>
    Public Sub SampleContent()

        If Document IsNot Nothing Then
            For Each item In Document
                item.Font.Dispose()
            Next
        End If
        Document = New List(Of LineString)

        ' Nor and Bol are shared by many entries and, from here on, belong to Document. They are
        ' disposed on the next SampleContent call.
        Dim Nor As New Font("Consolas", 9, FontStyle.Regular)
        Dim Bol As New Font("Consolas", 9, FontStyle.Bold)

        ' Title row. 21 characters in 40 leave 19 spare; 19 / 2 = 9.5, which CInt rounds to 10.
        ' The result is 10 spaces on each side and a 41-character row.
        Document.Add(New LineString(FormatText(
                    "EMPRESA EJEMPLO S A S",
                    HorizontalAlignment.Center,
                    DocumentWidth,
                    TextFormats.General),
                    Bol,
                    True))
        Document.Add(New LineString(FormatText(
                    "CALLE 1 No 2-34",
                    HorizontalAlignment.Center,
                    DocumentWidth,
                    TextFormats.General),
                    Nor,
                    True))
        Document.Add(New LineString(FormatText(
                    "PBX: 5 55 01 00",
                    HorizontalAlignment.Center,
                    DocumentWidth,
                    TextFormats.General),
                    Nor,
                    True))
        ' Blank row of spaces. Its measured height moves yPos down like any other row.
        Document.Add(NewLine())
        ' Label in a 10-character column with NewLine False, so its value follows on the same row
        ' in the remaining DocumentWidth - 10 columns, filling 40 characters.
        Document.Add(New LineString(FormatText(
                    "Entrega:",
                    HorizontalAlignment.Left,
                    10,
                    TextFormats.General),
                    Nor,
                    False))
        Document.Add(New LineString(FormatText(
                    "ET234324",
                    HorizontalAlignment.Left,
                    DocumentWidth - 10,
                    TextFormats.General),
                    Nor,
                    True))
        Document.Add(New LineString(FormatText(
                    "Fecha:",
                    HorizontalAlignment.Left,
                    10,
                    TextFormats.General),
                    Nor,
                    False))
        Document.Add(New LineString(FormatText(
                    "18/05/2016",
                    HorizontalAlignment.Left,
                    DocumentWidth - 10,
                    TextFormats.General),
                    Nor,
                    True))
        Document.Add(New LineString(FormatText(
                    "Cliente:",
                    HorizontalAlignment.Left,
                    10,
                    TextFormats.General),
                    Nor,
                    False))
        Document.Add(New LineString(FormatText(
                    "CLIENTE DE PRUEBA",
                    HorizontalAlignment.Left,
                    DocumentWidth - 10,
                    TextFormats.General),
                    Nor,
                    True))
        Document.Add(New LineString(FormatText(
                    "Telefono:",
                    HorizontalAlignment.Left,
                    10,
                    TextFormats.General),
                    Nor,
                    False))
        Document.Add(New LineString(FormatText(
                    "5550100",
                    HorizontalAlignment.Left,
                    DocumentWidth - 10,
                    TextFormats.General),
                    Nor,
                    True))

        Document.Add(NewLine())

        ' Column headers of 15 + 15 + 10 characters. The last 10-character column lines up with
        ' the line-total column of the item rows.
        Document.Add(New LineString(FormatText("Referencia",
                    HorizontalAlignment.Left,
                    15,
                    TextFormats.General),
                    Nor,
                    False))
        Document.Add(New LineString(FormatText("Precio",
                    HorizontalAlignment.Right,
                    15,
                    TextFormats.General),
                    Nor,
                    False))
        Document.Add(New LineString(FormatText("Total",
                    HorizontalAlignment.Right,
                    10,
                    TextFormats.General),
                    Nor,
                    True))
        Document.Add(LineDots())

        ' Each item takes two rows: the description across the full width, then price (24),
        ' quantity (6) and line total (10). These add up to 40.
        For i = 0 To 2
            Document.Add(New LineString(FormatText("502 BRASIER ALGODON BLANCO 34",
                    HorizontalAlignment.Left,
                    DocumentWidth,
                    TextFormats.General),
                    Nor,
                    True))
            ' As Currency, "11500" becomes "$" plus the N0 form, for example "$11,500" under a
            ' comma-grouping culture. It is then padded left to 24 characters.
            Document.Add(New LineString(FormatText("11500",
                    HorizontalAlignment.Right,
                    24,
                    TextFormats.Currency),
                    Nor,
                    False))
            Document.Add(New LineString(FormatText("x1",
                    HorizontalAlignment.Right,
                    6,
                    TextFormats.General),
                    Nor,
                    False))
            Document.Add(New LineString(FormatText("11500",
                    HorizontalAlignment.Right,
                    10,
                    TextFormats.Currency),
                    Nor,
                    True))
        Next

        Document.Add(LineDots)

        Document.Add(New LineString(FormatText("Total Items: 3",
                    HorizontalAlignment.Left,
                    DocumentWidth,
                    TextFormats.General),
                    Nor,
                    True))
        Document.Add(NewLine())

        ' Summary labels are right-aligned in 30 columns so the 10-column amounts that follow stay
        ' under the line totals.
        Document.Add(New LineString(FormatText("Subtotal:",
                    HorizontalAlignment.Right,
                    30,
                    TextFormats.General),
                    Nor,
                    False))
        Document.Add(New LineString(FormatText("11500",
                    HorizontalAlignment.Right,
                    10,
                    TextFormats.Currency),
                    Nor,
                    True))
        Document.Add(New LineString(FormatText("IVA:",
                    HorizontalAlignment.Right,
                    30,
                    TextFormats.General),
                    Nor,
                    False))
        Document.Add(New LineString(FormatText("1360",
                    HorizontalAlignment.Right,
                    10,
                    TextFormats.Currency),
                    Nor,
                    True))
        Document.Add(New LineString(FormatText("Total:",
                    HorizontalAlignment.Right,
                    30,
                    TextFormats.General),
                    Nor,
                    False))
        Document.Add(New LineString(FormatText("13450",
                    HorizontalAlignment.Right,
                    10,
                    TextFormats.Currency),
                    Nor,
                    True))
        ' The total again, right-aligned across the whole 40-character width.
        Document.Add(New LineString(FormatText("13450",
                    HorizontalAlignment.Right,
                    40,
                    TextFormats.Currency),
                    Nor,
                    True))
        Document.Add(NewLine())

        Document.Add(New LineString(FormatText("Despachado Por: Operador",
                    HorizontalAlignment.Left,
                    DocumentWidth,
                    TextFormats.General),
                    Nor,
                    True))

    End Sub

    ''' <summary>
    ''' Removing the handler before adding it keeps a single subscription when this is called
    ''' repeatedly. Otherwise each call would add one more handler and the page would be drawn once
    ''' per handler. Print raises PrintPage.
    ''' </summary>
    Public Sub PrintDocument()
        RemoveHandler PrintPage, AddressOf prt_PrintPage
        AddHandler PrintPage, AddressOf prt_PrintPage
        Print()
    End Sub

    ''' <summary>
    ''' Draws the whole Document on one page, placing each piece by character count rather than by
    ''' measured text width.
    ''' </summary>
    Private Sub prt_PrintPage(sender As Object, e As PrintPageEventArgs)

        Dim xPos As Single = 0

        ' The yPos represents a position on the vertical scale of 
        ' the drawing surface. It starts at MarginBounds.Top, which 
        ' depends on whether the orientation is landscape or portrait.

        yPos = e.MarginBounds.Top

        ' Horizontal step per character. For example, a printable width of 280 divided by 40 gives
        ' 7 per character. Columns line up only while each glyph of the font is about that wide.
        Dim UX As Single = e.PageSettings.PrintableArea.Width / DocumentWidth

        ' Draw each string of the document on the drawing surface 
        ' (e.Graphics). After a string that ends a line, yPos is 
        ' incremented so that the next line is drawn beneath it.

        For Each item In Document
            e.Graphics.DrawString(item.Text, item.Font, Brushes.Black, xPos, yPos)
            ' Padding spaces count in Length, so the next piece starts exactly where its column
            ' begins.
            xPos += UX * item.Text.Length

            If item.NewLine Then
                xPos = 0
                ' The row height comes from the piece that ends the row, not from the tallest
                ' piece in it.
                yPos += e.Graphics.MeasureString(item.Text, item.Font).Height
            End If
        Next

        ' All content goes on a single page. Rows past the bottom margin are not continued on
        ' another page.
        e.HasMorePages = False

    End Sub

    ''' <summary>
    ''' Blank row of DocumentWidth spaces. Each call creates a new Font that Document then owns.
    ''' </summary>
    Private Function NewLine() As LineString
        Return New LineString(String.Empty.PadLeft(DocumentWidth, " "c), New Font("Consolas", 9, FontStyle.Regular), True)
    End Function

    Private Function LineDots() As LineString
        Return New LineString(String.Empty.PadLeft(DocumentWidth, "-"c), New Font("Consolas", 9, FontStyle.Regular), True)
    End Function

    ''' <summary>
    ''' Converts Text according to Format, then pads it to Width. For Left and Right, text longer
    ''' than Width is returned unchanged, because padding never shortens.
    ''' </summary>
    Private Function FormatText(ByVal Text As String,
                               ByVal TextAling As HorizontalAlignment,
                               ByVal Width As Integer, Format As TextFormats) As String

        If Text Is Nothing Then Text = String.Empty
        Dim FormatString As String
        Dim newText As String = Text

        ' If parsing fails, a message box shows the error and the unconverted text is still padded
        ' and returned.
        Try
            Select Case Format
                Case TextFormats.Number
                    Dim TextDecimal As Decimal = Decimal.Parse(Text)
                    ' N0 rounds to whole numbers and adds group separators as set by the current
                    ' culture.
                    newText = TextDecimal.ToString("N0")
                Case TextFormats.Currency
                    Dim TextDecimal As Decimal = Decimal.Parse(Text)
                    newText = "$" & TextDecimal.ToString("N0")
                Case TextFormats.Percent
                    Dim TextDecimal As Decimal = Decimal.Parse(Text)
                    ' The P format multiplies by 100, so an input of 0.16 prints as 16 with two
                    ' decimals and a percent sign.
                    newText = TextDecimal.ToString("P")
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try

        Select Case TextAling
            Case HorizontalAlignment.Center
                ' Centering puts half the spare width on each side. An odd spare gives an uneven
                ' total: 23 characters in 40 leaves 17, CInt(8.5) = 8, and the row is 39 long.
                ' Text wider than Width makes the count negative, which PadLeft rejects, so
                ' centered text must fit in Width.
                FormatString = String.Empty.PadLeft(CInt((Width - newText.Length) / 2), " "c)
                newText = FormatString & newText & FormatString
            Case HorizontalAlignment.Right
                newText = newText.PadLeft(Width, " "c)
            Case HorizontalAlignment.Left
                newText = newText.PadRight(Width, " "c)
        End Select

        Return newText

    End Function

End Class
