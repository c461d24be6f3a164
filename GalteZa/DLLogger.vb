''' <summary>
''' Writes log entries to a log file, to the console and, for errors, to a message box, as
''' LogType asks.
''' </summary>
Public Class DLLogger

    ''' <summary>
    ''' Each output is its own bit, so LogType can hold several at once (File_Log Or Debug_Window is
    ''' 3), and Write tests each one with And. None (0) turns every output off.
    ''' </summary>
    <Flags>
    Public Enum Log_To
        None = 0
        File_Log = 1
        Debug_Window = 2
        Message_Box = 4
        EventLog = 8
    End Enum

    ''' <summary>
    ''' Its one member takes File_Log's value, 1.
    ''' </summary>
    Public Enum LogType_Enum
        File = Log_To.File_Log
    End Enum

    ''' <summary>
    ''' Higher is more severe; the names the callers use for one level share its value.
    ''' </summary>
    Public Enum LogSeverity_Enum
        ''' <summary>
        ''' Write prints the severity by name and sends only 16 and above to the message box. Where
        ''' several names share a value, Enum.ToString decides which one is printed, not the caller.
        ''' 0 is not a member and stands for Default_Severity.
        ''' </summary>
        Debug = 1
        DebugInfo = 1
        TL_Detailed_Debug = 1
        Info = 2
        Information = 2
        TL_Info = 2
        Warning = 4
        DebugWarning = 4
        DebugError_Level_1 = 8
        [Error] = 16
        Error_ = 16
        Errors = 16
        LogError = 16
        Exception = 16
        TL_Errors_Only = 16
        Critical = 32
    End Enum

    ''' <summary>
    ''' Shared, so every DLLogger in the process takes turns at the size check, the rollover and the
    ''' append, even when two of them point at the same file.
    ''' </summary>
    Private Shared ReadOnly FileLock As New Object

    ''' <summary>
    ''' By default entries go only to the console.
    ''' </summary>
    Public Property LogType As Log_To = Log_To.Debug_Window
    ''' <summary>A name without a folder is kept in the user's local application data folder.</summary>
    Public Property logFilename As String
    ''' <summary>
    ''' Kilobytes: at 10240 K the file may grow past 10,485,760 bytes before it is rolled over.
    ''' </summary>
    Public Property logfileMaxSizeK As Long = 10240
    ''' <summary>The severity of entries written without one.</summary>
    Public Property Default_Severity As LogSeverity_Enum = LogSeverity_Enum.Info
    Public Property LogToTableDBSettings As Object
    Public Property PipeName As String
    Public Property RaiseListViewWriteEvent As Boolean

    Public ReadOnly Property LogFilePath As String
        Get
            ' With no name, Write skips the file even when LogType asks for it.
            If String.IsNullOrEmpty(logFilename) Then Return Nothing
            If Path.IsPathRooted(logFilename) Then Return logFilename
            ' For example "app.log" becomes LocalApplicationData\GalteZa\app.log.
            Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData), "GalteZa", logFilename)
        End Get
    End Property

    ''' <summary>
    ''' Severity 0, the default, lets Write use Default_Severity instead.
    ''' </summary>
    Public Sub WriteToLog(message As String, Optional severity As LogSeverity_Enum = 0, Optional messageSource As String = "")
        Write(message, severity, messageSource, False)
    End Sub

    Private Sub Write(message As String, severity As LogSeverity_Enum, messageSource As String, showMessageBox As Boolean)
        If severity = 0 Then severity = Default_Severity
        ' Local time. A line reads "yyyy-MM-dd HH:mm:ss [Warning] SqlLib: message", and the source
        ' part is left out when it is empty.
        Dim line As String = Now.ToString("yyyy-MM-dd HH:mm:ss") & " [" & severity.ToString & "] " &
            If(String.IsNullOrEmpty(messageSource), "", messageSource & ": ") & message

        If (LogType And Log_To.Debug_Window) <> 0 Then Console.WriteLine(line)

        If (LogType And Log_To.File_Log) <> 0 AndAlso LogFilePath IsNot Nothing Then
            SyncLock FileLock
                ' Creates the GalteZa folder on first use and does nothing when the folder is
                ' already there.
                Directory.CreateDirectory(Path.GetDirectoryName(Path.GetFullPath(LogFilePath)))
                ' Rollover is checked before the append, so the file can pass the limit by one
                ' line. The copy overwrites any earlier .old, so only one previous file is kept.
                If File.Exists(LogFilePath) AndAlso New FileInfo(LogFilePath).Length > logfileMaxSizeK * 1024 Then
                    File.Copy(LogFilePath, LogFilePath & ".old", True)
                    File.Delete(LogFilePath)
                End If
                File.AppendAllText(LogFilePath, line & Environment.NewLine)
            End SyncLock
        End If

        ' When a caller asks for the box (ReportError's includeMsgBox), it is shown whatever
        ' LogType holds. Otherwise it needs the Message_Box bit and a severity of 16 or more. The
        ' box is modal and holds the calling thread until it is closed.
        If showMessageBox OrElse ((LogType And Log_To.Message_Box) <> 0 AndAlso severity >= LogSeverity_Enum.Error) Then
            MessageBox.Show(message, messageSource, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    ''' <summary>
    ''' Takes the source before the severity, unlike WriteToLog.
    ''' </summary>
    Public Sub WriteDebug(message As String, Optional messageSource As String = "", Optional severity As LogSeverity_Enum = LogSeverity_Enum.Debug)
        WriteToLog(message, severity, messageSource)
    End Sub

    ''' <summary>
    ''' Logs "name.message" (the exception's source when no name is given), extraInfo on a new line.
    ''' </summary>
    Public Sub ReportError(ex As Exception, Optional sName As String = "", Optional includeMsgBox As Boolean = False,
                           Optional severity As LogSeverity_Enum = LogSeverity_Enum.Error, Optional extraInfo As String = Nothing,
                           Optional includeStackTrace As Boolean = False)
        ' In Visual Basic, Nothing compares equal to "", so a Nothing name also falls back to the
        ' exception's source.
        If sName = "" Then sName = ex.Source
        ' For example, sName "SqlLib.ExecuteCommand" and message "Timeout expired" give
        ' "SqlLib.ExecuteCommand.Timeout expired".
        Dim output As String = If(String.IsNullOrEmpty(sName), "", sName & ".") & ex.Message
        If extraInfo IsNot Nothing Then output &= vbCrLf & extraInfo
        If includeStackTrace Then output &= vbCrLf & ex.StackTrace
        ' The line's source part is ex.Source, not sName, so sName appears only inside the message
        ' text.
        Write(output, severity, ex.Source, includeMsgBox)
    End Sub

End Class
