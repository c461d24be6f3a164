''' <summary>
''' Checks that ReportError writes the source name and message joined by a dot, then the extra text
''' on its own line, and that WriteDebug adds "source: message". After LogType switches to the debug
''' window, nothing more reaches the file.
''' </summary>
Public Class LoggerTests

    <Fact>
    Public Sub ReportError_WritesNameMessageAndExtraInfoToTheLogFileOnly()
        Dim log As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString & ".log")
        Dim logger As New GalteZa.DLLogger With {.LogType = GalteZa.DLLogger.Log_To.File_Log, .logFilename = log}
        Dim pw As New GalteZa.Common.DLProjectWrapper(logger)
        pw.ReportError(New InvalidOperationException("disk full"), "Saver", GalteZa.DLLogger.LogSeverity_Enum.Error, False, "while saving")
        pw.WriteDebug("saved", "Saver")
        Dim lines As String() = File.ReadAllLines(log)
        Assert.EndsWith("Saver.disk full", lines(0))
        Assert.Equal("while saving", lines(1))
        Assert.EndsWith("Saver: saved", lines(2))

        logger.LogType = GalteZa.DLLogger.Log_To.Debug_Window
        pw.WriteDebug("not in the file")
        Assert.Equal(3, File.ReadAllLines(log).Length)
    End Sub

End Class
