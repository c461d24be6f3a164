' Hosts the repository tree control and relays its traffic: selection and context-menu events are
' re-raised as this form's own events, and the control's requests open side windows for groups,
' servers, configuration, server info and database properties, each placed against this form's
' right edge. On load, connection settings are read from the module-level Reg into the form's cs
' object and handed to the control, and then the tree is filled. Reg has to be set up by InitReg
' before InitRepositorySQLConnection reads it, and the Load handler keeps that order. One config
' window is kept and rebuilt once disposed, and its create and reload requests go back to the
' control.
Imports GalteZa
Imports System.Data.SqlClient
Imports UCRepository.GalteZaRepository
Imports GalteZa.Common
Imports GalteZa.Interfaces
Imports UCRepository.GalteZaRepository.Repository.DLRepositoryCollection
Public Class frmRepositoryMain

    ''' <summary>
    ''' Exists only so WithEvents can hook ItemClicked. It is assigned only when the TreeContextMenu
    ''' getter runs, so clicks are relayed just for the menu last read through that property.
    ''' </summary>
    Private WithEvents TreeContextMenuForEvent As System.Windows.Forms.ContextMenuStrip
    Public Property TreeContextMenu As ContextMenuStrip
        Get
            Dim cm = UcRepository1.TreeContextMenu
            TreeContextMenuForEvent = cm
            Return cm
        End Get
        Set(value As ContextMenuStrip)
            ' Setting the menu does not rebind TreeContextMenuForEvent; clicks on the new menu are
            ' relayed only after the getter has been read.
            UcRepository1.TreeContextMenu = value
        End Set
    End Property

#Region "Properties"
    ''' <summary>
    ''' Pure pass-through; the form keeps no copy of the value.
    ''' </summary>
    Public Property MultipleSelection As Boolean
        Get
            Return UcRepository1.MultipleSelection
        End Get
        Set(value As Boolean)
            UcRepository1.MultipleSelection = value
        End Set
    End Property
#End Region

    Public Sub InitRepositorySQLConnection()
        Try
            ' Each key falls back to the given default when absent. cs is the form-level field, so
            ' every call refills the same object.
            With cs
                .Server_Address = CStr(Reg.GetValue("Server_Address", "127.0.0.1", True))
                .Database = CStr(Reg.GetValue("Database", "DLRepository", True))
                Dim strEnum = CStr(Reg.GetValue("Authentication_Type", SQLLibConnectionSettings.Authentication_Type_Enum.sa_Account, True))
                ' When the stored text names no enum member, TryParse leaves the field at the
                ' enum's zero value and the failure goes unnoticed.
                [Enum].TryParse(strEnum, .Authentication_Type)
                .Username = CStr(Reg.GetValue("Username", "sa", True))
                .Password = CStr(Reg.GetValue("Password", "", True))
            End With
            ' Settings reach the control only after every key was read; an exception before this
            ' leaves the control unchanged and is only logged.
            UcRepository1.ConnectionSettings = cs
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Created with the form. Reassigning it makes WithEvents move the AskingTo… handlers to the
    ''' new instance.
    ''' </summary>
    Private WithEvents ConfigForm As New frmRepositoryConfigHost

    ''' <summary>
    ''' Without a logger the control keeps whatever logger it already has.
    ''' </summary>
    Sub New(Optional ByVal loggerObject As DLLogger = Nothing)
        Me.InitializeComponent()
        If Not loggerObject Is Nothing Then
            Me.UcRepository1.LoggerObject = loggerObject
        End If
    End Sub

    Dim cs As New SQLLibConnectionSettings

    Private Sub UcRepository1_Closed() Handles UcRepository1.Closed
        ' In the host program this is the main form, so disposing it also ends Application.Run in
        ' Main.
        Me.Dispose()
    End Sub
    ''' <summary>
    ''' Moves the form by the control's offset and puts the control back at the form's origin, so
    ''' the control stays put on screen. For example, a control at Top 12 on a form at Top 100
    ''' leaves the form at 112 and the control at 0.
    ''' </summary>
    Private Sub _moveWindow()
        Me.SuspendLayout()

        If UcRepository1.Top <> 0 Then
            Me.Top = Me.Top + UcRepository1.Top
            UcRepository1.Top = 0
        End If
        If UcRepository1.Left <> 0 Then
            Me.Left = Me.Left + UcRepository1.Left
            UcRepository1.Left = 0
        End If
        Me.ResumeLayout()
    End Sub
    Private Sub UcRepository1_CursorChanged(sender As Object, e As EventArgs) Handles UcRepository1.CursorChanged

    End Sub
    Private Sub UcRepository1_Move(sender As Object, e As EventArgs) Handles UcRepository1.Move
    End Sub

    ''' <summary>
    ''' Deploys the repository database to a fixed server using the sa_Account authentication type
    ''' and shows the returned result in a message box.
    ''' </summary>
    Private Sub Button1_Click_1(sender As Object, e As EventArgs)

        Dim OSQL As New SqlLib
        With OSQL.Settings
            .Server_Address = "sqlhost.example\MSSQL2008DEV"
            .Database = "DLRepository"
            .Authentication_Type = GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum.sa_Account
        End With
        MsgBox(UcRepository1.DeployRepositoryDatabase(OSQL))

    End Sub

    Public Event RepositoryItemSelected(ItemType As GalteZaRepository.Repository.DLRepositoryCollection.RepositoryType_Enum, ServerDetails As GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryServer, GroupDetails As GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryGroup)
    Public Event RepositoryItemsSelected(ItemType As GalteZaRepository.Repository.DLRepositoryCollection.RepositoryType_Enum, ServersDetails As List(Of GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryServer))
    Public Event RepositoryContextItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs)
    ''' <summary>
    ''' These handlers re-raise the control's events unchanged, so callers need not reach into
    ''' UcRepository1.
    ''' </summary>
    Private Sub UcRepository1_RepositoryItemSelected(ItemType As GalteZaRepository.Repository.DLRepositoryCollection.RepositoryType_Enum, ServerDetails As GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryServer, GroupDetails As GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryGroup) Handles UcRepository1.RepositoryItemSelected
        RaiseEvent RepositoryItemSelected(ItemType, ServerDetails, GroupDetails)
    End Sub
    Private Sub UcRepository1_RepositoryItemsSelected(ItemType As GalteZaRepository.Repository.DLRepositoryCollection.RepositoryType_Enum, ServersDetails As List(Of GalteZa.Interfaces.DLGlobalInterfaces.IRepositoryServer)) Handles UcRepository1.RepositoryItemsSelected
        RaiseEvent RepositoryItemsSelected(ItemType, ServersDetails)
    End Sub
    Private Sub frmRepositoryMain_Load(sender As Object, e As EventArgs, Optional ByVal myLogger As DLLogger = Nothing) Handles MyBase.Load
        Try
            ' An empty caption together with no control box leaves the form without a title bar.
            ' InitReg must replace Reg before connection settings are read from it, and those
            ' settings must be on the control before FillTree runs.
            Me.Text = ""
            Me.ControlBox = False
            InitReg()
            InitRepositorySQLConnection()
            UcRepository1.Show()
            UcRepository1.Select()
            UcRepository1.FillTree(False, True)
        Catch ex As Exception
            ReportError(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fires only for the menu last obtained through the TreeContextMenu getter.
    ''' </summary>
    Private Sub TreeContextMenuForEvent_ItemClicked(sender As Object, e As ToolStripItemClickedEventArgs) Handles TreeContextMenuForEvent.ItemClicked
        RaiseEvent RepositoryContextItemClicked(sender, e)
    End Sub

    Private Sub UcRepository1_RepositoryRequestAddEditGroupWindow(GroupName As String, RepositoryCollection As GalteZaRepository.Repository.DLRepositoryCollection) Handles UcRepository1.RepositoryRequestAddEditGroupWindow
        ' Each request opens a new, non-modal window at this form's top, flush with its right
        ' edge.
        Dim NewForm As New frmRepositoryAddGroupHost
        NewForm.UcRepositoryAddGroup1.ExistingGroupname = GroupName
        NewForm.UcRepositoryAddGroup1.RepositoryCollection = RepositoryCollection
        NewForm.Left = Me.Left + (Me.Width)
        NewForm.Top = Me.Top
        NewForm.Show()
    End Sub
    Private Sub UcRepository1_RepositoryRequestAddEditServerWindow(enforceInsert As Boolean, NewServerName As String, NewServerAddress As String, RepositoryCollection As GalteZaRepository.Repository.DLRepositoryCollection) Handles UcRepository1.RepositoryRequestAddEditServerWindow
        Dim ServerDialog As New frmAddNewServerDialog
        ServerDialog.Hide()
        ' The dialog is made visible first, then moved beside this form. Its input control gets
        ' its mode and values after it is already showing.
        ServerDialog.Show()

        ServerDialog.Left = Me.Left + (Me.Width)
        ServerDialog.Top = Me.Top

        Dim AddServer = ServerDialog.UcRepositoryAddServer1
        AddServer.enforceInsert = enforceInsert
        AddServer.RepositoryCollection = RepositoryCollection
        AddServer.EditExistingServerAddress = NewServerAddress
        AddServer.EditExistingServerName = NewServerName
        ' When both name and address are Nothing, the dialog stays a blank entry form for a new
        ' server.
        If Not NewServerAddress Is Nothing Or Not NewServerName Is Nothing Then
            'IF editing, load existing data into inputs.
            ServerDialog.UcRepositoryAddServer1.LoadAndFillServerDetails()
        End If

    End Sub

    Private Sub UcRepository1_RepositoryRequestConfig() Handles UcRepository1.RepositoryRequestConfig
        ' Reused while open. Closing a non-modal form disposes it, so the next request builds a
        ' fresh one.
        If ConfigForm.IsDisposed Then
            ConfigForm = New frmRepositoryConfigHost
        End If
        With Me
            ConfigForm.Show()
            ConfigForm.Left = .Left + (.Width)
            ConfigForm.Top = .Top
        End With
    End Sub
    Private Sub UcRepository1_RepositoryRequestServerInfo(ServerName As String, RepositoryCollection As GalteZaRepository.Repository.DLRepositoryCollection) Handles UcRepository1.RepositoryRequestServerInfo
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ServerInfoForm As New frmRepositoryServerInfo
            ServerInfoForm.UcServerInfo1.logicalServerName = ServerName

            Dim LocalSql As New SqlLib(UcRepository1.LoggerObject)
            ' Looks up the stored row by logical name and turns it into connection settings. For
            ' SQL Server the connection goes to master rather than the database the row names.
            Dim serverDr = RepositoryCollection.serverLoadDr(Nothing, Nothing, ServerName)
            LocalSql.Settings = RepositoryCollection.serverDataRowToSqlLibSettings(serverDr)

            If LocalSql.Settings.Server_Type = SQLLibConnectionSettings.Server_Type_Enum.SQL_Server Then
                LocalSql.Settings.Database = "master"
            End If

            ServerInfoForm.ShowServerInfo(LocalSql, LocalSql.Settings.Server_Address)
        Catch ex As Exception
            ReportError(ex)

        End Try
        ' Sits outside Try, so the cursor is restored after an error too.
        Me.Cursor = Cursors.Default

    End Sub
    Private Sub UcRepository1_RepositoryRequestDatabaseInfo(SqlLibControl As SqlLib, DatabaseName As String, RepositoryCollection As GalteZaRepository.Repository.DLRepositoryCollection) Handles UcRepository1.RepositoryRequestDatabaseInfo
        Dim properties As New DLDatabaseProperties With {.Dock = DockStyle.Fill, .sqlLibControl = SqlLibControl, .pw = New DLProjectWrapper(UcRepository1.LoggerObject)}
        ' This writes into the caller's SqlLib settings, so that object stays pointed at
        ' DatabaseName afterwards.
        SqlLibControl.Settings.Database = DatabaseName
        Dim frm As New Form With {.Text = DatabaseName, .FormBorderStyle = FormBorderStyle.None, .ClientSize = properties.Size,
                                  .StartPosition = FormStartPosition.Manual, .Left = Left + Width, .Top = Top}
        frm.Controls.Add(properties)
        frm.Show()
        ' Loading starts only after the borderless window, sized to the properties control, is
        ' already visible.
        properties.LoadData()
    End Sub
    Private Sub ConfigForm_AskingToCreateRepository(sqlConn As SqlLib) Handles ConfigForm.AskingToCreateRepository
        UcRepository1.DeployRepositoryDatabase(sqlConn)
    End Sub
    Private Sub ConfigForm_AskingToReloadRepository() Handles ConfigForm.AskingToReloadRepository
        UcRepository1.loadSettingsFromReg()
        ' Settings are re-read from the registry before the tree is refilled, with flags that
        ' differ from the Load call.
        UcRepository1.FillTree(True, False)
    End Sub
End Class
