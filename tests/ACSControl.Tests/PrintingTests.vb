Imports System.Drawing
Imports System.Drawing.Printing
Imports ACSControl
Imports Xunit

' Printing job of ACSControl with no caller in the program: the PrintTextDocument receipt previewed
' through a PrintController (Mono needs a default CUPS queue: receipt-printer.sh). The labels are tested
' through the screens that print them.
Public Class PrintingTests

    <Fact>
    Public Sub ReceiptPrintsTheSamePageEveryTime()
        Dim doc As New PrintTextDocument()
        doc.SampleContent()
        Dim first = PreviewPage(doc)
        Dim second = PreviewPage(doc)

        Assert.True(Enumerable.Range(0, first.Height).Any(Function(y) first.GetPixel(10, y).GetBrightness() < 0.5), "the page has no ink")
        For y = 0 To first.Height - 1 Step 2
            For x = 0 To first.Width - 1 Step 2
                Assert.Equal(first.GetPixel(x, y), second.GetPixel(x, y))
            Next
        Next
    End Sub

    Private Shared Function PreviewPage(doc As PrintTextDocument) As Bitmap
        Dim preview As New PreviewPrintController()
        doc.PrintController = preview
        doc.PrintDocument()
        Return New Bitmap(Assert.Single(preview.GetPreviewPageInfo()).Image)
    End Function

End Class
