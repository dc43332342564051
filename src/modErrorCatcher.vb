Option Compare Text
Imports System.IO

''' <summary>
''' Records the failures that the forms catch, and the unhandled ones, in ErrorLog.txt in the
''' startup folder: when, the procedure, the error's number and description and, where there is
''' one, the exception's message and stack.
''' </summary>
Public Module modErrorCatcher

    Private strErrorLogPath As String = Application.StartupPath & "\ErrorLog.txt"
    Private objLogLock As New Object

    Public Sub ExLogger(ByVal procedure As String, ByVal err As ErrObject, ByVal ex As Exception)
        WriteErrorLog(procedure, err.Number, err.Description, ex.Message & vbCrLf & ex.StackTrace)
    End Sub

    Public Sub ErrorLogger(ByVal procedure As String, ByVal err As ErrObject)
        WriteErrorLog(procedure, err.Number, err.Description, "")
    End Sub

    Private Sub WriteErrorLog(ByVal procedure As String, ByVal number As Integer, ByVal description As String, ByVal details As String)
        ' Worker threads log too, so one entry is written at a time. A log that cannot be written
        ' is skipped, as AddToLog skips it, so the Catch that called here does not fail.
        SyncLock objLogLock
            Try
                Dim logger As StreamWriter = File.AppendText(strErrorLogPath)
                logger.WriteLine(DateTime.Now & ": " & procedure & ", Error " & number & ": " & description)
                If details <> "" Then logger.WriteLine(details)
                logger.Flush()
                logger.Close()
            Catch
            End Try
        End SyncLock
    End Sub

End Module
