Imports System.Drawing.Printing
Imports System.IO
Imports Xunit

' Printing jobs of 003_ACSControl: a label sent raw to the "Argox OS-2130D PPLA" queue (on the
' winspool.drv stand-in, whose spool folder is set by ACS_SPOOL_DIR), and the PrintTextDocument
' receipt previewed through a PrintController (Mono needs a default CUPS queue: receipt-printer.sh).
Public Class PrintingTests

    <Fact>
    Public Sub LabelArrivesRawInThePrinterQueue()
        Dim spool = Path.Combine(Path.GetTempPath(), "acs-spool-" & Guid.NewGuid().ToString("N"))
        Environment.SetEnvironmentVariable("ACS_SPOOL_DIR", spool)
        Dim label = Path.Combine(Path.GetTempPath(), "LabelVS1" & Now.Ticks & ".prn")
        File.WriteAllText(label, Char.ConvertFromUtf32(2) & "L" & vbCrLf & "D11" & vbCrLf & "1e6303200150125" & "1234567" & vbCrLf & "Q0001" & vbCrLf & "E" & vbCrLf)

        RawPrinterHelper.SendFileToPrinter("Argox OS-2130D PPLA", label)

        Assert.Equal(File.ReadAllBytes(label), File.ReadAllBytes(Path.Combine(spool, "Argox OS-2130D PPLA", "1.prn")))
    End Sub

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
