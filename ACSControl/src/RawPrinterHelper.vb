Imports System.ComponentModel
Imports System.IO
Imports System.Runtime.InteropServices

''' <summary>
''' Sends a file's bytes unchanged (data type RAW) to a Windows printer queue through the print
''' spooler (winspool.drv), as the label printer takes its PPLA commands.
''' </summary>
Public Class RawPrinterHelper

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Ansi)>
    Private Class DOCINFOA
        Public pDocName As String
        Public pOutputFile As String
        Public pDataType As String
    End Class

    <DllImport("winspool.drv", EntryPoint:="OpenPrinterA", SetLastError:=True, CharSet:=CharSet.Ansi, ExactSpelling:=True)>
    Private Shared Function OpenPrinter(szPrinter As String, ByRef hPrinter As IntPtr, pd As IntPtr) As Boolean
    End Function

    <DllImport("winspool.drv", EntryPoint:="ClosePrinter", SetLastError:=True, ExactSpelling:=True)>
    Private Shared Function ClosePrinter(hPrinter As IntPtr) As Boolean
    End Function

    <DllImport("winspool.drv", EntryPoint:="StartDocPrinterA", SetLastError:=True, CharSet:=CharSet.Ansi, ExactSpelling:=True)>
    Private Shared Function StartDocPrinter(hPrinter As IntPtr, level As Integer, <[In]> di As DOCINFOA) As Boolean
    End Function

    <DllImport("winspool.drv", EntryPoint:="EndDocPrinter", SetLastError:=True, ExactSpelling:=True)>
    Private Shared Function EndDocPrinter(hPrinter As IntPtr) As Boolean
    End Function

    <DllImport("winspool.drv", EntryPoint:="StartPagePrinter", SetLastError:=True, ExactSpelling:=True)>
    Private Shared Function StartPagePrinter(hPrinter As IntPtr) As Boolean
    End Function

    <DllImport("winspool.drv", EntryPoint:="EndPagePrinter", SetLastError:=True, ExactSpelling:=True)>
    Private Shared Function EndPagePrinter(hPrinter As IntPtr) As Boolean
    End Function

    <DllImport("winspool.drv", EntryPoint:="WritePrinter", SetLastError:=True, ExactSpelling:=True)>
    Private Shared Function WritePrinter(hPrinter As IntPtr, pBytes As Byte(), dwCount As Integer, ByRef dwWritten As Integer) As Boolean
    End Function

    ''' <summary>
    ''' Prints the whole file as one job on the named queue. The callers read no result and show
    ''' what they catch, so a failure is thrown as a Win32Exception with the spooler's error.
    ''' </summary>
    Public Shared Sub SendFileToPrinter(szPrinterName As String, szFileName As String)
        Dim bytes As Byte() = File.ReadAllBytes(szFileName)
        Dim hPrinter As IntPtr
        Dim dwWritten As Integer
        Check(OpenPrinter(szPrinterName, hPrinter, IntPtr.Zero))
        Try
            Check(StartDocPrinter(hPrinter, 1, New DOCINFOA With {.pDocName = Path.GetFileName(szFileName), .pDataType = "RAW"}))
            Check(StartPagePrinter(hPrinter))
            Check(WritePrinter(hPrinter, bytes, bytes.Length, dwWritten))
            Check(EndPagePrinter(hPrinter))
            Check(EndDocPrinter(hPrinter))
        Finally
            ClosePrinter(hPrinter)
        End Try
    End Sub

    Private Shared Sub Check(ok As Boolean)
        If Not ok Then Throw New Win32Exception(Marshal.GetLastWin32Error())
    End Sub

End Class
