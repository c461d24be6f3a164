Namespace Common
    ''' <summary>
    ''' What a program hands its parts: its logger, through which they report.
    ''' </summary>
    Public Class DLProjectWrapper

        Public Property myLogger As DLLogger

        Public Sub New()
        End Sub

        Public Sub New(logger As DLLogger)
            myLogger = logger
        End Sub

        ''' <summary>A registry for the program's settings under appName, remembering where the program runs from.</summary>
        Public Function InitReg(appName As String, exePath As String) As DLRegistry
            Dim reg As New DLRegistry With {.AppName = appName, .LoggerObject = myLogger}
            reg.SetValue("ExecutablePath", exePath)
            Return reg
        End Function

        Public Sub WriteDebug(message As String, Optional messageSource As String = "", Optional severity As DLLogger.LogSeverity_Enum = DLLogger.LogSeverity_Enum.Debug)
            myLogger?.WriteDebug(message, messageSource, severity)
        End Sub

        Public Sub ReportError(ex As Exception, Optional sName As String = "",
                               Optional severity As DLLogger.LogSeverity_Enum = DLLogger.LogSeverity_Enum.Error,
                               Optional includeMsgBox As Boolean = False, Optional extraInfo As String = Nothing,
                               Optional includeStackTrace As Boolean = False)
            myLogger?.ReportError(ex, sName, includeMsgBox, severity, extraInfo, includeStackTrace)
        End Sub

    End Class
End Namespace
