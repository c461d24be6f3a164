' Shows the properties and space usage of the database that sqlLibControl is connected to, and
' launches external tools for it. LoadData calls GetDatabaseProperties and
' getCurrentDatabaseSizeDetailed, then copies the first row of each table into labels. The refresh
' button and the refresh menu item both rerun LoadData. Two menu items run the command strings
' that sqlLibControl returns. sqlLibControl must be assigned before any of this does anything, and
' pw, when set, receives the errors.
Imports GalteZa
Public Class DLDatabaseProperties

    Public Property IncludeWindowHeader As Boolean
        Get
            IncludeWindowHeader = DlWindowTitle2.Visible

        End Get
        Set(value As Boolean)
            ' The setter acts only when the visibility actually changes, so setting the same value
            ' again never moves Panel1.
            If Not DlWindowTitle2.Visible = value Then
                DlWindowTitle2.Visible = value
                If value = True Then
                    ' With the header shown, Panel1 starts just below it; with the header hidden,
                    ' Panel1 moves back to a top of 1.
                    Panel1.Top = DlWindowTitle2.Height
                Else
                    Panel1.Top = 1
                End If
            End If
        End Set
    End Property

    Public Property sqlLibControl As SqlLib
    Public Property pw As Common.DLProjectWrapper
    ''' <summary>
    ''' The initial True is replaced on every successful LoadData by the result of the
    ''' system-database check.
    ''' </summary>
    Public Property IncludeSystemObjects As Boolean = True
    Dim dtResults As DataTable = Nothing
    Dim dtResultsEx As DataTable = Nothing

    Public Sub LoadData()
        ' With no sqlLibControl, LoadData returns at once without changing the cursor or any
        ' label.
        If sqlLibControl IsNot Nothing Then
            Try
                dlc.SetCursorNested(Me, Cursors.WaitCursor)
                ' Any connection status other than Failure is enough to go ahead and query.
                If sqlLibControl.ValidateConnectionStatus <> SqlLib.Connection_Status_Enum.Failure Then
                    lblDatabaseName.Text = sqlLibControl.Settings.Database
                    Dim systemDbs() As String = {"master", "model", "msdb", "tempdb", "distribution"}
                    ' For example, connected to "msdb" the size query is asked to include system
                    ' objects, while a user database gets False.
                    If dlc.inArray(systemDbs, sqlLibControl.Settings.Database) Then
                        IncludeSystemObjects = True
                    Else
                        IncludeSystemObjects = False
                    End If
                    dtResults = sqlLibControl.GetDatabaseProperties()
                    dtResultsEx = sqlLibControl.getCurrentDatabaseSizeDetailed(IncludeSystemObjects)
                    ' Only dtResults is tested for Nothing. A missing dtResultsEx, an empty table
                    ' or a conversion error throws to the Catch below, and labels filled before
                    ' that point keep their new values.
                    If dtResults IsNot Nothing Then
                        With dtResults.Rows(0)
                            lblId.Text = .Item("database_id")
                            lblRecoveryModel.Text = .Item("RecoveryModel")
                            lblDefaultCollation.Text = .Item("Collation")
                            ' The colour and the text below both read the status through IsNullDb.
                            If sqlLibControl.IsNullDb(.Item("OnlineStatus"), "N/A") = "ONLINE" Then
                                lblStatus.ForeColor = Color.Green
                            Else
                                lblStatus.ForeColor = Color.DarkOrange
                            End If
                            lblCreatedOn.Text = .Item("create_date")

                            lblStatus.Text = sqlLibControl.IsNullDb(.Item("OnlineStatus"), "N/A")
                        End With

                        With dtResultsEx.Rows(0)
                            lblDataFilesNumber.Text = .Item("data_files")
                            lblSizeDataFiles.Text = DLCommonFunctionsCs.GetBestSizeUnit(.Item("total_files_size_kb"), 2)
                            lblLogFilesNumber.Text = .Item("log_files")
                            lblLogFileSize.Text = DLCommonFunctionsCs.GetBestSizeUnit(.Item("total_log_files_size_kb"), 2)
                            lblTableSpace.Text = DLCommonFunctionsCs.GetBestSizeUnit(.Item("data_size_kb"), 2)
                            lblIndexSpace.Text = DLCommonFunctionsCs.GetBestSizeUnit(.Item("index_size_kb"), 2)
                            ' Each share is taken out of total_table_data_size_kb: with
                            ' data_size_kb 300 and a total of 1200, 300*100/1200 gives "(25%)".
                            lblTableSpacePr.Text = "(" & Math.Round((.Item("data_size_kb") * 100) / .Item("total_table_data_size_kb"), 2) & "%)"
                            lblIndexSpacePr.Text = "(" & Math.Round((.Item("index_size_kb") * 100) / .Item("total_table_data_size_kb"), 2) & "%)"
                            lblFreeSpace.Text = DLCommonFunctionsCs.GetBestSizeUnit(.Item("available_space_kb"), 2)
                            ' Uses no decimals and groups digits, so 1234567 shows as "1,234,567"
                            ' where the culture groups with commas.
                            lblTotalRows.Text = FormatNumber(.Item("total_row_count"), 0, TriState.False, TriState.UseDefault, TriState.True)
                            lblTotalTables.Text = .Item("total_tables")
                        End With

                    End If
                End If
            Catch ex As Exception
                ' The message box is shown whether or not an error could be logged.
                If pw IsNot Nothing Then
                    pw.myLogger.ReportError(ex, "DatabaseProperties.LoadData", False)
                End If
                MsgBox("Some data could not be retrieved for this database", MsgBoxStyle.Exclamation)
            Finally
                ' Finally puts the default cursor back even when the load failed.
                dlc.SetCursorNested(Me, Cursors.Default)
            End Try
        End If
    End Sub

    Private Sub btnRefresh_ButtonClick(sender As Object, e As MouseEventArgs) Handles btnRefresh.ButtonClick
        LoadData()
    End Sub

    Private Sub ManagementStudioToolStripMenuItem_Click(sender As Object, e As EventArgs)
    End Sub

    Private Sub LaunchSSMS(sqlLibControl As SqlLib)

        Try
            If sqlLibControl IsNot Nothing Then
                Dim SSMSLaunchString As String = sqlLibControl.getSSMSLaunchString()

                ' An empty launch string means nothing is started. Shell runs the command with a
                ' normal, focused window.
                If Not SSMSLaunchString = "" Then
                    Shell(SSMSLaunchString, AppWinStyle.NormalFocus)
                End If
            End If

        Catch ex As Exception
            If pw IsNot Nothing Then
                ' Errors are logged with an empty location and no message to the user.
                pw.myLogger.ReportError(ex, "", False)
            End If

        End Try
    End Sub

    Private Sub LaunchProfiler(sqlLibControl As SqlLib)

        Try
            If sqlLibControl IsNot Nothing Then
                Dim ProfilerLaunchString As String
                ProfilerLaunchString = sqlLibControl.getProfilerLaunchString

                ' Follows the same rule as the SSMS launch: an empty string starts nothing.
                If Not ProfilerLaunchString = "" Then
                    Shell(ProfilerLaunchString, AppWinStyle.NormalFocus)
                End If
            End If

        Catch ex As Exception
            If pw IsNot Nothing Then
                pw.myLogger.ReportError(ex, "", False)
            End If

        End Try
    End Sub

    Private Sub ManagementStudioToolStripMenuItem_Click_1(sender As Object, e As EventArgs) Handles ManagementStudioToolStripMenuItem.Click
        LaunchSSMS(sqlLibControl)
    End Sub

    Private Sub ProfilerToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles ProfilerToolStripMenuItem.Click
        LaunchProfiler(sqlLibControl)
    End Sub

    Private Sub RefreshToolStripMenuItem_Click(sender As Object, e As EventArgs) Handles RefreshToolStripMenuItem.Click
        LoadData()
    End Sub

    Private Sub DlAlphaButton1_ButtonClick(sender As Object, e As MouseEventArgs)

    End Sub
    ''' <summary>
    ''' dlc is ReadOnly and is used by LoadData, so it can be created only here, before any load.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dlc = New Common.DLCommonFunctions
    End Sub

    Private ReadOnly dlc As Common.DLCommonFunctions
End Class
