''' <summary>
''' A user control that edits, tests and stores the connection settings for a SQL Server repository
''' database. On load it fills the embedded authentication dialog and the instant-groups checkbox
''' from the registry, using a helper whose AppName is MainRepository. Save validates the connection
''' and finds the repository database by looking on the server for a table named repositoryVersion.
''' It then writes the settings back, raises AskingToReloadRepository and closes the parent form.
''' Create Repository asks for confirmation, raises AskingToCreateRepository with the live
''' connection, then runs the same save path. Caught errors go to the project wrapper's logger,
''' which exists only when the logger constructor was used.
''' </summary>
Public Class UCRepositoryConfig
    Inherits UserControl

    ''' <summary>
    ''' This constructor leaves PW as Nothing, so ReportError has no logger and errors caught in
    ''' this control are not reported.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            _InitReg()
        Catch ex As Exception
            ReportError(ex)
        End Try


    End Sub

    ''' <summary>
    ''' One logger is handed to the dialog, the project wrapper and the registry helper, so all
    ''' three report to the same place.
    ''' </summary>
    Public Sub New(MyLogger As GalteZa.DLLogger)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Try
            ' And evaluates both tests; if either object is Nothing the assignment is skipped.
            If DlsqlAuthDialog1 IsNot Nothing And MyLogger IsNot Nothing Then
                DlsqlAuthDialog1.LoggerObject = MyLogger
            End If

            PW = New GalteZa.Common.DLProjectWrapper(MyLogger)
            _InitReg(MyLogger)
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Reg As GalteZa.DLRegistry

    Private WithEvents PW As GalteZa.Common.DLProjectWrapper

    Public Event AskingToCreateRepository(sqlConn As GalteZa.SqlLib)
    Public Event AskingToReloadRepository()


    ''' <summary>
    ''' Forwards only when both PW and its logger exist; otherwise the exception is dropped without
    ''' any message.
    ''' </summary>
    Private Sub ReportError(ex As Exception, Optional sName As String = "", Optional overrideDefaultSeverity As GalteZa.DLLogger.LogSeverity_Enum = GalteZa.DLLogger.LogSeverity_Enum.Error_, Optional includeMsgBox As Boolean = False, Optional extraInfo As String = Nothing)
        If PW IsNot Nothing Then
            If PW.myLogger IsNot Nothing Then
                PW.ReportError(ex, sName, overrideDefaultSeverity, includeMsgBox, extraInfo, False)
            End If
        End If
    End Sub

    ''' <summary>
    ''' An existing Reg is kept, so a later call with a logger only attaches that logger. Loading
    ''' and saving both use this one object with the same AppName.
    ''' </summary>
    Private Sub _InitReg(Optional MyLogger As GalteZa.DLLogger = Nothing)
        Try
            If Reg Is Nothing Then
                Reg = New GalteZa.DLRegistry()
            End If

            With Reg
                If MyLogger IsNot Nothing Then
                    .LoggerObject = MyLogger
                End If
                .AppName = "MainRepository"
            End With

        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    Private Sub loadSettingsFromReg()
        With Me.DlsqlAuthDialog1
            Try
                .ConnectionSettings.Server_Address = Reg.GetValue("Server_Address", Nothing, False)
                ' If the stored text is not a valid enum name or number, TryParse writes the
                ' enum's zero value into Authentication_Type instead of throwing.
                [Enum].TryParse(Of GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum)(Reg.GetValue("Authentication_Type", GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum.Integrated_Security, True), .ConnectionSettings.Authentication_Type)
                .ConnectionSettings.Username = Reg.GetValue("Username", "sa", True)
                .ConnectionSettings.Password = Reg.GetValue("Password", "", True)
                ' The stored string is converted to Boolean implicitly. A value that is not a
                ' boolean string throws into the Catch, and ApplySettingsToUI is then skipped.
                Me.chkInstantGroups.Checked = Reg.GetValue("InstantGroups", "True", True)

                ' Runs last so the UI shows every value read above at once.
                .ApplySettingsToUI()

            Catch ex As Exception
                ReportError(ex)
            End Try
        End With
    End Sub

    Private Sub saveSettingsToReg(repositoryDatabase As String)
        Try
            With Me.DlsqlAuthDialog1.ConnectionSettings
                ' Every value is stored as a string, including the enum and the Boolean, which
                ' loadSettingsFromReg parses back.
                Reg.SetValue("Server_Address", .Server_Address, Microsoft.Win32.RegistryValueKind.String)
                Reg.SetValue("Authentication_Type", .Authentication_Type, Microsoft.Win32.RegistryValueKind.String)
                Reg.SetValue("Username", .Username, Microsoft.Win32.RegistryValueKind.String)
                Reg.SetValue("Password", .Password, Microsoft.Win32.RegistryValueKind.String)
                ' The repository database that auto-detect found on the server, whatever its name.
                Reg.SetValue("Database", repositoryDatabase, Microsoft.Win32.RegistryValueKind.String)
                Reg.SetValue("InstantGroups", Me.chkInstantGroups.Checked, Microsoft.Win32.RegistryValueKind.String)
            End With
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Validation is attempted only when not already connected. Detection runs only after the
    ''' status reads Connected, and the found name is placed in the dialog's database box.
    ''' </summary>
    Private Sub autoDetectDatabaseButtonClick()
        Try
            If Me.DlsqlAuthDialog1.ConnectionStatus <> GalteZa.SqlLib.Connection_Status_Enum.Connected Then
                Me.DlsqlAuthDialog1.ConnectionValidate()
            End If

            If Me.DlsqlAuthDialog1.ConnectionStatus = GalteZa.SqlLib.Connection_Status_Enum.Connected Then

                Dim DBName As String = autoDetectRepositoryDatabase()

                If DBName IsNot Nothing Then
                    Me.DlsqlAuthDialog1.cboDatabase.Text = DBName
                Else
                    MsgBox("Could not detect repository database on the selected server", MsgBoxStyle.Exclamation)
                End If
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub btnAutoDetectDatabase_Click(sender As Object, e As EventArgs)
        autoDetectDatabaseButtonClick()
    End Sub

    Private Function autoDetectRepositoryDatabase() As String
        Dim sResult As String = ""
        Dim sCMD As String = ""

        Try
            sCMD &= "/*" & vbCrLf
            sCMD &= "Being used by application to detect where repository database is on the server (can be any name)" & vbCrLf
            sCMD &= "*/" & vbCrLf
            sCMD &= "IF OBJECT_ID('tempdb..WhereIsit') IS NOT NULL DROP TABLE tempdb..WhereIsIt;" & vbCrLf
            sCMD &= "CREATE TABLE Tempdb..WhereIsIt(dbname nvarchar(255))" & vbCrLf
            sCMD &= "EXEC sp_Msforeachdb @command1=" & vbCrLf
            sCMD &= "'use [?];" & vbCrLf
            sCMD &= "insert tempdb..WhereIsIt(dbname) " & vbCrLf
            sCMD &= "select ''[?]'' from sys.tables where name=''repositoryVersion''';" & vbCrLf
            sCMD &= "SELECT TOP 1 dbname FROM Tempdb..WhereIsIt" & vbCrLf

            ' The timeout is set on the dialog's shared connection settings before the scan.
            DlsqlAuthDialog1.SqllibConnection.Settings.QueryTimeout = 10
            sResult = DlsqlAuthDialog1.SqllibConnection.ExecuteCommand_GetSingleResult(sCMD)

            sResult = Replace(sResult, "[", "")
            sResult = Replace(sResult, "]", "")

        Catch ex As Exception
            ReportError(ex)
            ' On any error the caller receives DLRepository rather than an empty string.
            sResult = "DLRepository"
        End Try

        Return sResult

    End Function


    Private Sub DlsqlAuthDialog1_ConnectionTestStatusChanged(ConnectionStatus As GalteZa.SqlLib.Connection_Status_Enum) Handles DlsqlAuthDialog1.ConnectionTestStatusChanged
        Try
            Me.lblLastConnectionAttemptStatus.Text = ConnectionStatus.ToString
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' The parent form is disposed, not closed. If there is no parent form, the resulting exception
    ''' is caught and reported.
    ''' </summary>
    Private Sub btnCancel_ButtonClick(sender As Object, e As EventArgs) Handles btnCancel.ButtonClick
        Try
            Me.ParentForm.Dispose()
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns True only when the user confirms and the connection validates. The actual creation
    ''' happens in the event's handlers, which run synchronously under the wait cursor. An exception
    ''' they throw comes back through RaiseEvent into the Catch.
    ''' </summary>
    Private Function createRepository() As Boolean
        Dim bResult As Boolean = False

        ' Answering No leaves bResult False, so the caller does not save.
        If MsgBox("Create repository on selected server?" & vbCrLf & "Database named [DLRepository] will be created", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then

            Try
                ' The status returned by ConnectionValidate is tested directly here, unlike other
                ' callers that read ConnectionStatus afterwards.
                If DlsqlAuthDialog1.ConnectionValidate = GalteZa.SqlLib.Connection_Status_Enum.Connected Then
                    Cursor = Cursors.WaitCursor
                    RaiseEvent AskingToCreateRepository(DlsqlAuthDialog1.SqllibConnection)
                    Cursor = Cursors.Default
                    Return True
                Else
                    MsgBox("Could not connect to server", MsgBoxStyle.Critical)
                    Cursor = Cursors.Default
                    Return False
                End If

            Catch ex As Exception
                ReportError(ex)
                Cursor = Cursors.Default
                bResult = False
            End Try

        End If

        Return bResult
    End Function

    Private Sub _SaveButtonClick()
        Try
            ' Both run, so the detect query runs even when validation failed; its result is saved.
            Dim connected As Boolean = DlsqlAuthDialog1.ConnectionValidate = GalteZa.SqlLib.Connection_Status_Enum.Connected
            Dim repositoryDatabase As String = autoDetectRepositoryDatabase()
            ' Because a failed detect query returns DLRepository, only an empty result or a failed
            ' connection blocks saving.
            If connected And repositoryDatabase <> "" Then

                saveSettingsToReg(repositoryDatabase)
                ' Raised after the registry write and before the parent form closes.
                RaiseEvent AskingToReloadRepository()

                If Me.ParentForm IsNot Nothing Then
                    Me.ParentForm.Close()
                End If
            Else
                MsgBox("Please verify your connection settings" & vbCrLf & "and make to use the [Create Repository] option before saving", MsgBoxStyle.Exclamation)
            End If
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub btnSave_ButtonClick(sender As Object, e As EventArgs) Handles btnSave.ButtonClick
        _SaveButtonClick()
    End Sub

    Private Sub btnAutoDetectDatabase_ButtonClick(sender As Object, e As EventArgs)
        autoDetectDatabaseButtonClick()
    End Sub

    ''' <summary>
    ''' Save follows only a confirmed, connected create. The settings are then stored only if the
    ''' detect query finds the new database.
    ''' </summary>
    Private Sub btnCreateRepository_ButtonClick(sender As Object, e As EventArgs) Handles btnCreateRepository.ButtonClick
        If createRepository() Then
            _SaveButtonClick()
        End If
    End Sub

    ''' <summary>
    ''' Settings are loaded at Load time, after either constructor has prepared Reg. Errors here go
    ''' to the console rather than ReportError.
    ''' </summary>
    Private Sub UCRepositoryConfig_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Try
            Me.loadSettingsFromReg()
        Catch ex As Exception
            Console.WriteLine(ex)
        End Try

    End Sub
End Class
