' A user control that shows a snapshot of a SQL Server host's details and keeps two of its figures
' live. setData fills the labels through sqlControl, including the server clock, which
' TimerTimeTick then advances locally. TimerCpuIOCheck disarms itself on each tick and starts
' RealTimeBackgroundWorker, which polls CPU and I/O off the UI thread and writes labels through an
' Invoke-based helper. The completion handler re-arms the timer only when no cancellation was
' requested, so at most one poll runs at a time. sqlControl must be set, through a constructor or
' the property, before Load or Refresh can show anything.
Imports GalteZa

Public Class ucServerInfo
    Private WithEvents dlc As New GalteZa.Common.DLCommonFunctions

    ''' <summary>
    ''' Source of every server query. When it is Nothing, Load, Refresh, setData and polling do
    ''' nothing, while PingResult, ExecuteWmiQuery and IsWmiEnabled dereference it unchecked.
    ''' </summary>
    Public Property sqlControl As SqlLib

    Public Property ProjectWrapper As Common.DLProjectWrapper


    Public Property logicalServerName As String
        Get
            Return txtServerLogicalName.Caption
        End Get
        Set(ByVal value As String)
            Me.txtServerLogicalName.caption = value
        End Set
    End Property

    Public ReadOnly Property LastException As Exception
        Get
            Return _lastException
        End Get
    End Property

    ''' <summary>
    ''' Holds a fixed placeholder date until setData reads the real server time, after which the
    ''' tick handler advances it.
    ''' </summary>
    Public Property ServerLocalTime As Date = CDate("01/01/2000")

    Public Property ShowCloseButton As Boolean
        Get
            Return btnClose.Visible
        End Get
        Set(ByVal value As Boolean)
            btnClose.Visible = value
        End Set
    End Property

#Region "Standard Error Reporting"
    ''' <summary>
    ''' The exception is stored for LastException before anything else, so callers can inspect it
    ''' even with no ProjectWrapper. Failures while forwarding are swallowed so that reporting from
    ''' inside a Catch block never raises again.
    ''' </summary>
    Private Overloads Sub ReportError(ByVal ex As Exception, Optional ByVal sName As String = "",
                                       Optional ByVal overrideDefaultSeverity As DLLogger.LogSeverity_Enum = DLLogger.LogSeverity_Enum.Error, Optional ByVal includeMsgBox As Boolean = False,
                                       Optional ByVal extraInfo As String = Nothing)
        _lastException = ex
        If Not (ProjectWrapper Is Nothing) Then
            Try
                ProjectWrapper.ReportError(ex, sName, overrideDefaultSeverity, includeMsgBox, extraInfo, False)
            Catch exSub As Exception
            End Try
        End If
    End Sub

    Private _lastException As Exception
#End Region

#Region "Debug Logging"
    ''' <summary>
    ''' Builds a tagged line: with sText "x" and FunctionName "F" the output is "[ucServerInfo].[F]
    ''' &gt;x". Without a FunctionName the bracketed part is omitted. Nothing is written without a
    ''' ProjectWrapper, and any failure is swallowed.
    ''' </summary>
    Private Sub WriteDebug(ByVal sText As String, Optional Sev As GalteZa.DLLogger.LogSeverity_Enum = GalteZa.DLLogger.LogSeverity_Enum.Info, Optional ByVal FunctionName As String = "")
        Try
            Dim outputString As String = "[ucServerInfo]"
            If FunctionName <> "" Then
                outputString &= ".[" & FunctionName & "]"
            End If
            outputString &= " >" & sText
            If Not (ProjectWrapper Is Nothing) Then
                ProjectWrapper.myLogger.WriteToLog(outputString, Sev, "")
            End If
        Catch ex As Exception
        End Try
    End Sub

    Public Delegate Sub updateLabelTextThreadSafeDel(ByVal TheLabel As Label, ByVal labelText As String)
    ''' <summary>
    ''' When called from the worker thread, Invoke re-enters this method on the UI thread, where
    ''' InvokeRequired is False and the text is set. Invoke blocks the worker until the label has
    ''' been updated.
    ''' </summary>
    Private Sub updateLabelTextThreadSafe(ByVal TheLabel As Label, ByVal labelText As String)
        If Me.InvokeRequired Then
            Dim d As New updateLabelTextThreadSafeDel(AddressOf updateLabelTextThreadSafe)
            Me.Invoke(d, New Object() {TheLabel, labelText})
        Else
            TheLabel.Text = labelText
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Sends a fixed 43-byte ASCII payload to the server address with a 10000 ms timeout. The
    ''' Finally block disposes the Ping even if Send throws, and that exception still reaches the
    ''' caller.
    ''' </summary>
    Public Function PingResult(ByRef RoundTrip As Integer) As System.Net.NetworkInformation.PingReply
        Dim pingtext As String
        Dim pinger As System.Net.NetworkInformation.Ping
        Dim pingOpts As System.Net.NetworkInformation.PingOptions
        pinger = New System.Net.NetworkInformation.Ping
        pingtext = "aaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaaa"
        pingOpts = New System.Net.NetworkInformation.PingOptions
        Dim result As System.Net.NetworkInformation.PingReply
        Try
            result = pinger.Send(sqlControl.Settings.Server_Address, 10000, System.Text.ASCIIEncoding.ASCII.GetBytes(pingtext), pingOpts)
        Finally
            pinger.Dispose()
        End Try
        ' RoundTrip is written only on Success; on any other status the caller's value is left
        ' unchanged and the reply is still returned.
        If result.Status = Net.NetworkInformation.IPStatus.Success Then
            RoundTrip = CInt(result.RoundtripTime)
        End If
        PingResult = result
    End Function

    Public Sub setData()
        Try
            ' Both timers and Refresh are switched off while the labels load, so no tick or poll
            ' runs mid-update. If sqlControl is Nothing they stay off, because re-enabling happens
            ' only inside the With block.
            TimerCpuIOCheck.Enabled = False
            TimerTimeTick.Enabled = False
            btnRefresh.Enabled = False
            Cursor = Cursors.WaitCursor
            If Not (sqlControl Is Nothing) Then
                With sqlControl
                    lblServerAddress.Text = .Settings.Server_Address

                    ' When validation does not report Connected, only the version label changes,
                    ' yet the timers and Refresh are still turned back on below.
                    If .ValidateConnectionStatus = SqlLib.Connection_Status_Enum.Connected Then
                        lblSQLVersion.Text = .SQLServerVersionString

                        lblRunningOS.Text = .GetOsInfo()

                        Dim numberOfCpu As Integer = .GetNumberOfCpu()
                        ' A CPU count of zero or less is shown as N/A.
                        If numberOfCpu > 0 Then
                            lblNumOfCPU.Text = numberOfCpu.ToString
                        Else
                            lblNumOfCPU.Text = "N/A"
                        End If

                        Dim memoryData As DataTable = .GetMemoryInfo()
                        If Not memoryData Is Nothing Then
                            ' Converts MB to GB using the first row only. For example, 16384 MB
                            ' total and 2560 MB free display as "16gb total, 2.5gb free". Total is
                            ' rounded to one decimal place and free to two.
                            lblMemoryTotal.Text = Math.Round(memoryData.Rows(0)("OS_physical_memory_in_mb") / 1024, 1) & "gb total, " &
                                Math.Round(memoryData.Rows(0)("OS_free_physical_memory_in_mb") / 1024, 2) & "gb free"
                        Else
                            lblMemoryTotal.Text = "N/A"
                        End If

                        ServerLocalTime = .GetServerTime()
                        lblLocalTime.Text = ServerLocalTime

                        lblGMT.Text = .GetServerGMT()

                        Dim dbListTable As DataTable = .GetDatabasesList(True, False, 0)
                        ' Shows the row count minus one, so a five-row list displays 4.
                        lblActiveDatabases.Text = dbListTable.Rows.Count - 1

                        Dim sqlServiceUpdateTime As DataTable = .getSqlServiceRunningTime()
                        If Not sqlServiceUpdateTime Is Nothing Then
                            lblSQLServiceUptime.Text = sqlServiceUpdateTime.Rows(0)("running_days") & " day/s"
                        Else
                            lblSQLServiceUptime.Text = "N/A"
                        End If
                    Else
                        lblSQLVersion.Text = "Could not connect"
                    End If

                    btnRefresh.Enabled = True
                    TimerTimeTick.Enabled = True
                    TimerCpuIOCheck.Enabled = True

                End With
            End If
        Catch ex As Exception
            ' After a failure, Refresh is re-enabled and the clock stops. TimerCpuIOCheck stays
            ' disabled from the start of this method, so polling halts until a later setData
            ' completes.
            ReportError(ex)
            btnRefresh.Enabled = True
            TimerTimeTick.Enabled = False
        End Try
        Cursor = Cursors.Default
    End Sub

    ''' <summary>
    ''' Each call creates a new DLWMIQuery bound to the server address.
    ''' </summary>
    Public Function ExecuteWmiQuery(ByVal wmiQuery As String) As DataTable
        Dim dlWmiQuery As New GalteZa.DLWMIQuery(sqlControl.Settings.Server_Address)
        Return dlWmiQuery.RunWmiQuery(wmiQuery)
    End Function

    Public Function IsWmiEnabled() As Boolean
        Dim dlWmiQuery As New GalteZa.DLWMIQuery(sqlControl.Settings.Server_Address)
        Return dlWmiQuery.IsWmiEnabled()
    End Function

    ''' <summary>
    ''' Leaves sqlControl and ProjectWrapper as Nothing; both must be assigned before Load for data
    ''' or error reporting to work.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    Public Sub New(ByVal PW As GalteZa.Common.DLProjectWrapper)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.ProjectWrapper = PW
    End Sub

    Public Sub New(ByVal PW As GalteZa.Common.DLProjectWrapper, ByVal ServerSqlControl As SqlLib)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        sqlControl = ServerSqlControl
        Me.ProjectWrapper = PW
    End Sub

    Public Sub New(ByVal ServerSqlControl As SqlLib)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        sqlControl = ServerSqlControl
    End Sub

    ''' <summary>
    ''' Stopping the poll timer prevents a new worker run from being started after disposal.
    ''' </summary>
    Private Sub ucServerInfo_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        TimerCpuIOCheck.Enabled = False
    End Sub

    Private Sub ucServerInfo_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus

    End Sub

    Private Sub ucServerInfo_Load(sender As Object, e As EventArgs) Handles Me.Load
        If Not (sqlControl Is Nothing) Then
            ' The asynchronous validation is not awaited, so the status check that follows sees
            ' whatever state exists at that moment. If it is not yet Connected, the labels stay
            ' empty until Refresh is pressed.
            If sqlControl.CurrentConnectionStatus = SqlLib.Connection_Status_Enum.NotConnected Then
                sqlControl.ValidateConnectionStatusAsync()
            End If
            If sqlControl.CurrentConnectionStatus = SqlLib.Connection_Status_Enum.Connected Then
                setData()
            End If
        End If
    End Sub

    Private Sub btnRefresh_ButtonClick(sender As Object, e As MouseEventArgs) Handles btnRefresh.ButtonClick
        If Not (sqlControl Is Nothing) Then
            If sqlControl.CurrentConnectionStatus = SqlLib.Connection_Status_Enum.Connected Then
                setData()
            End If
        End If
    End Sub

    Private Sub TimerTimeTick_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerTimeTick.Tick
        ' Adds exactly one second per tick, so the display tracks the server clock only as closely
        ' as the timer interval matches one second.
        ServerLocalTime = ServerLocalTime.AddSeconds(1)
        lblLocalTime.Text = ServerLocalTime
    End Sub

    Private Sub updateCpuIOValues()
        Try
            If Not (sqlControl Is Nothing) Then
                ' Runs on the worker thread, which is why every label write below goes through
                ' updateLabelTextThreadSafe.
                Dim cpuPercentage As Double = sqlControl.GetCpuUsage()
                Dim ioActivity As DataTable = sqlControl.GetIOActivityHighLevel()
                updateLabelTextThreadSafe(lblCPU, CStr(Math.Round(cpuPercentage, 2)) & "%")
                ' A DBNull rate displays N/A. Otherwise the bytes-per-second value is divided by
                ' 1024 before GetBestSizeUnit formats it to two decimals. Only the first row is
                ' read.
                If Not IsDBNull(ioActivity.Rows(0)("bytes_read_per_second")) Then
                    updateLabelTextThreadSafe(lblIORead, DLCommonFunctionsCs.GetBestSizeUnit(ioActivity.Rows(0)("bytes_read_per_second") / 1024, 2) & "/s")
                Else
                    updateLabelTextThreadSafe(lblIORead, "N/A")
                End If
                If Not IsDBNull(ioActivity.Rows(0)("bytes_written_per_second")) Then
                    updateLabelTextThreadSafe(lblIOWrite, DLCommonFunctionsCs.GetBestSizeUnit(ioActivity.Rows(0)("bytes_written_per_second") / 1024, 2) & "/s")
                Else
                    updateLabelTextThreadSafe(lblIOWrite, "N/A")
                End If
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub TimerCpuIOCheck_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles TimerCpuIOCheck.Tick
        ' Disarming the timer first means a slow poll cannot overlap the next tick.
        ' RunWorkerCompleted re-arms it, so the interval is counted from the end of one poll to
        ' the start of the next.
        TimerCpuIOCheck.Enabled = False
        If Not RealTimeBackgroundWorker.IsBusy Then
            RealTimeBackgroundWorker.RunWorkerAsync()
        Else
            WriteDebug("** Avoided running RealTimeBackgroundWorker twice.")
        End If
    End Sub

    Private Sub RealTimeBackgroundWorker_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles RealTimeBackgroundWorker.DoWork
        updateCpuIOValues()
    End Sub

    Private Sub RealTimeBackgroundWorker_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles RealTimeBackgroundWorker.RunWorkerCompleted
        ' After CloseMe calls CancelAsync, CancellationPending is True, so the timer is not
        ' re-armed. updateCpuIOValues never checks for cancellation, so a poll already running
        ' finishes its work.
        If Not (e.Cancelled) And Not RealTimeBackgroundWorker.CancellationPending Then
            TimerCpuIOCheck.Enabled = True
        Else
            WriteDebug("** RealTimeBackgroundWorker Thread cancellation requested.")
        End If
    End Sub

    ''' <summary>
    ''' Steps run in this order: cancel the worker, drop it, optionally dispose the parent form,
    ''' dispose this control, then stop both timers. An error in any step after the cancel skips the
    ''' remaining steps and is reported.
    ''' </summary>
    Public Sub CloseMe(ByVal includeParent As Boolean)
        Try
            Try
                RealTimeBackgroundWorker.CancelAsync()
            Catch ex As Exception
                ReportError(ex)
            End Try
            ' Assigning Nothing to a WithEvents field detaches its Handles bindings, so a poll
            ' still in flight no longer reaches RunWorkerCompleted.
            RealTimeBackgroundWorker = Nothing

            If includeParent = True Then
                If Not (Me.ParentForm Is Nothing) Then
                    Me.ParentForm.Dispose()
                End If
            End If
            If Not (Me Is Nothing) Then
                Me.Dispose()
            End If
            TimerCpuIOCheck.Enabled = False
            TimerTimeTick.Enabled = False
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' The close button always disposes the parent form as well as this control.
    ''' </summary>
    Private Sub btnClose_ButtonClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles btnClose.ButtonClick
        CloseMe(True)
    End Sub
End Class
