' Starts the repository form as the program's main window and writes each selected server's
' logical name and address, tab-separated, to standard output. It also holds state shared with the
' form: the logger, the project wrapper and the Reg registry object. InitLog must run before
' InitReg, because InitReg replaces Reg only once the wrapper exists; otherwise Reg stays the
' plain DLRegistry created here. ReportError gives the form one place to log caught exceptions.
Imports GalteZa.Common
Imports GalteZa
Imports System.Reflection
Module mdlMain
    Private Wrapper As DLProjectWrapper
    Private MyLogger As New DLLogger
    Public Reg As New DLRegistry

    ''' <summary>
    ''' The repository window; the servers it is asked to select are written to standard output.
    ''' </summary>
    <STAThread>
    Public Sub Main()
        InitLog()
        Application.EnableVisualStyles()
        ' The form passes this logger on to the control, so both write to one log.
        Dim main As New frmRepositoryMain(MyLogger)
        AddHandler main.RepositoryItemSelected, Sub(type, server, group) Console.WriteLine(server.serverLogicalname & vbTab & server.serverAddress)
        ' One line per selected server.
        AddHandler main.RepositoryItemsSelected, Sub(type, servers) servers.ForEach(Sub(s) Console.WriteLine(s.serverLogicalname & vbTab & s.serverAddress))
        Application.Run(main)
    End Sub

    ''' <summary>
    ''' With no argument, MyLogger writes to file, debug window, message box and event log. The file
    ''' is named after the product with spaces removed, so "Repo Tool" gives "RepoTool.log". With an
    ''' argument, that logger replaces MyLogger.
    ''' </summary>
    Public Sub InitLog(Optional ByVal currentLogger As DLLogger = Nothing)
        Try
            With MyLogger
                If currentLogger Is Nothing Then
                    .LogType = DLLogger.Log_To.File_Log Or _
                                DLLogger.Log_To.Debug_Window Or _
                                 DLLogger.Log_To.Message_Box Or _
                                 DLLogger.Log_To.EventLog
                    .logFilename = Replace(Application.ProductName, " ", "") & ".log"
                Else
                    ' The With block still refers to the original logger, so the next two lines
                    ' name MyLogger, which is now the passed one.
                    MyLogger = currentLogger
                End If
                MyLogger.WriteToLog("UcReposirory Log Initilized", DLLogger.LogSeverity_Enum.TL_Detailed_Debug)
                MyLogger.Default_Severity = DLLogger.LogSeverity_Enum.TL_Info
                ' The wrapper is built only once, bound to whichever logger is current on the
                ' first call.
                If Wrapper Is Nothing Then
                    Wrapper = New DLProjectWrapper(MyLogger)
                End If
            End With
        Catch ex As Exception
            Throw ex

        End Try
    End Sub
    Public Sub InitReg()
        ' Does nothing until InitLog has created the wrapper, leaving the default Reg in place.
        If Wrapper IsNot Nothing Then
            Reg = Wrapper.InitReg("MainRepository", Application.ExecutablePath)
        End If
    End Sub

    ''' <summary>
    ''' Builds "name.message", plus extraInfo on a new line. The name falls back to ex.Source, and
    ''' the prefix is dropped when both are empty; for example, sName "Load" and message "Timeout"
    ''' give "Load.Timeout". Logs at TL_Errors_Only unless overridden, and shows a message box only
    ''' on request.
    ''' </summary>
    Public Sub ReportError(ByVal ex As Exception, _
                           Optional ByVal sName As String = "", _
                           Optional ByVal overrideDefaultSeverity As DLLogger.LogSeverity_Enum = DLLogger.LogSeverity_Enum.TL_Errors_Only, _
                           Optional ByVal includeMsgBox As Boolean = False, _
                           Optional ByVal extraInfo As String = Nothing _
                           )
        Try
            Dim Output As String = ""
            If sName = "" Then
                sName = ex.Source

            End If
            If sName <> "" Then _
                Output += sName & "."

            Output += ex.Message.ToString
            If extraInfo IsNot Nothing Then
                Output += vbCrLf & extraInfo


            End If
            MyLogger.WriteToLog(Output.ToString, overrideDefaultSeverity, ex.Source)

            If includeMsgBox Then
                MsgBox(Output, MsgBoxStyle.Critical, "mdlMain's ReportError")
            End If
        Catch secEx As Exception
            ' If logging itself throws, this shows that failure's message with the original
            ' exception's stack trace.
            MsgBox(secEx.Message & vbCrLf & _
                   ex.StackTrace.ToString, MsgBoxStyle.Exclamation, "Ooooooooooooops!")

        End Try
    End Sub
    Public Sub WriteDebug(ByVal message As String, Optional ByVal messageSource As String = "", Optional ByVal severity As DLLogger.LogSeverity_Enum = DLLogger.LogSeverity_Enum.TL_Info)
    End Sub
    Private Function DeployDatabase() As Boolean

    End Function
End Module
