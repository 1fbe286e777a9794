Imports System.IO

''' <summary>
''' Writes timestamped info and error lines, with the caller's file and line, to a daily log file in
''' Directory when the enable flag passed with each line is True.
''' </summary>
Public Class Logger

    Public Shared Property Directory As String

    Public Shared Sub i(Message As String, Enable As Boolean, Frame As StackFrame)
        Write("INFO", Message, Enable, Frame)
    End Sub

    Public Shared Sub e(Message As String, Enable As Boolean, Frame As StackFrame)
        Write("ERROR", Message, Enable, Frame)
    End Sub

    Public Shared Sub e(Message As String, Enable As Boolean, ex As Exception, Frame As StackFrame)
        Write("ERROR", Message & " " & ex.ToString(), Enable, Frame)
    End Sub

    Private Shared Sub Write(Level As String, Message As String, Enable As Boolean, Frame As StackFrame)
        If Not Enable Then Return
        Dim Folder As String = If(String.IsNullOrEmpty(Directory), ".", Directory)
        IO.Directory.CreateDirectory(Folder)
        Dim Where As String = If(Frame Is Nothing, "", Path.GetFileName(Frame.GetFileName()) & ":" & Frame.GetFileLineNumber() & " ")
        SyncLock GetType(Logger)
            File.AppendAllText(Path.Combine(Folder, "AcsJobDao_" & Date.Today.ToString("yyyyMMdd") & ".log"),
                               Date.Now.ToString("yyyy-MM-dd HH:mm:ss.fff") & " " & Level & " " & Where & Message & Environment.NewLine)
        End SyncLock
    End Sub

End Class
