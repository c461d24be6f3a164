' A user control for adding a server entry to a repository collection or editing an existing one.
' The host sets RepositoryCollection, and for editing also EditExistingServerName or
' EditExistingServerAddress, before the control loads. The Load handler then fills the name, the
' comments and the embedded auth dialog's connection settings from the stored server. Saving
' passes those fields, serverGuid and enforceInsert to the collection's ServerSave, and disposes
' the parent form when that succeeds. Before a test or a save, the wrapper's logger, if there is
' one, is handed to the auth dialog.
Option Explicit On
Option Strict On

Imports GalteZa.SqlLib
Imports GalteZa.DlCoreEngine
Imports GalteZa.Interfaces

Public Class UCRepositoryAddServer

    Public Property RepositoryCollection As GalteZaRepository.Repository.DLRepositoryCollection
    Public Property EditExistingServerName As String = Nothing
    Public Property EditExistingServerAddress As String = Nothing
    Public Property serverGuid As Guid
    Public Property enforceInsert As Boolean = False

    ''' <summary>
    ''' Reads and writes go through RepositoryCollection.WR. With no collection, the getter returns
    ''' Nothing and the setter does nothing.
    ''' </summary>
    Public Property Wrapper As GalteZa.Common.DLProjectWrapper
        Get
            If RepositoryCollection IsNot Nothing Then
                Return RepositoryCollection.WR
            Else
                Return Nothing
            End If
        End Get
        Set(value As GalteZa.Common.DLProjectWrapper)
            If RepositoryCollection IsNot Nothing Then
                RepositoryCollection.WR = value
            End If
        End Set
    End Property

    Private Sub btnCancel_ButtonClick(sender As Object, e As EventArgs) Handles btnCancel.ButtonClick
        Me.ParentForm.Dispose()
    End Sub

    Private Sub btnTestConnection_ButtonClick(sender As Object, e As EventArgs) Handles btnTestConnection.ButtonClick
        initControlLog()
        DlsqlAuthDialog1.ConnectionValidate()

    End Sub

    Private Function validateData() As Boolean
        ' Both the logical name and the auth dialog's server text must be non-empty for the data
        ' to count as valid.
        If (txtServerName.Text = "") = True Or (DlsqlAuthDialog1.cboServerName.Text = "") = True Then
            Return False
        End If
        Return True
    End Function

    Private Sub saveAndClose()

        ' And does not short-circuit, so validateData runs even when the collection is Nothing. A
        ' missing collection and an empty field both lead to the same "Could not connect to
        ' Repository" message.
        If RepositoryCollection IsNot Nothing And validateData() = True Then
            initControlLog()
            ' When editing, serverGuid comes from LoadAndFillServerDetails; otherwise it is
            ' whatever the host assigned. The form closes only when ServerSave returns True.
            If RepositoryCollection.ServerSave(txtServerName.Text, DlsqlAuthDialog1.ConnectionSettings, txtServerComments.Text, serverGuid, enforceInsert, Date.MinValue, Nothing) = True Then
                Me.ParentForm.Dispose()
            Else
                MsgBox("Could not save", vbCritical)
            End If
        Else
            MsgBox("Could not connect to Repository", MsgBoxStyle.Critical)
        End If

    End Sub

    Private Sub btnSaveAndClose_ButtonClick(sender As Object, e As EventArgs) Handles btnSaveAndClose.ButtonClick
        saveAndClose()


    End Sub

    Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Private Sub initControlLog()
        If Wrapper IsNot Nothing Then
            If Wrapper.myLogger IsNot Nothing Then
                DlsqlAuthDialog1.LoggerObject = Wrapper.myLogger
            End If
        End If

    End Sub
    Public Sub LoadAndFillServerDetails()

        ' This is the same guard as in the Load handler, so a direct call with no collection, or
        ' with neither edit key set, does nothing.
        If RepositoryCollection IsNot Nothing And (EditExistingServerName IsNot Nothing Or EditExistingServerAddress IsNot Nothing) Then
            'Attempt to load existing server data
            Dim theConnection As DLGlobalInterfaces.IRepositoryServer
            ' The lookup is given the address and the name, and either one may be Nothing.
            theConnection = RepositoryCollection.serverLoad(Nothing, EditExistingServerAddress, EditExistingServerName)
            DlWindowTitle1.Title = "Edit Server Properties"
            txtServerName.Text = theConnection.serverLogicalname
            txtServerComments.Text = theConnection.serverComments
            initControlLog()

            DlsqlAuthDialog1.ConnectionSettings.Server_Address = theConnection.serverAddress
            DlsqlAuthDialog1.ConnectionSettings.Authentication_Type = theConnection.AuthenticationType
            DlsqlAuthDialog1.ConnectionSettings.Username = theConnection.username
            DlsqlAuthDialog1.ConnectionSettings.Password = theConnection.password
            DlsqlAuthDialog1.ConnectionSettings.Encrypt = theConnection.Encrypt
            DlsqlAuthDialog1.ConnectionSettings.Server_Type = theConnection.serverType
            DlsqlAuthDialog1.ConnectionSettings.Database = theConnection.defaultDatabase
            DlsqlAuthDialog1.ConnectionSettings.Server_Port = theConnection.ServerPort
            Me.serverGuid = theConnection.serverGuid
            ' This runs after every field is written into ConnectionSettings, so the dialog's
            ' controls show the loaded values.
            DlsqlAuthDialog1.ApplySettingsToUI()


        End If

    End Sub
    Private Sub DlsqlAuthDialog1_ConnectionTestStatusChanged(ConnectionStatus As Connection_Status_Enum) Handles DlsqlAuthDialog1.ConnectionTestStatusChanged



    End Sub

    ''' <summary>
    ''' Escape closes the form without saving, and Alt+S saves just as the Save button does. The two
    ''' keys are checked separately.
    ''' </summary>
    Private Sub GlobalKeyDownHandler(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles DlWindowTitle1.KeyDown, btnTestConnection.KeyDown, txtServerName.KeyDown, txtServerComments.KeyDown, DlsqlAuthDialog1.KeyDown, Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.ParentForm.Dispose()
        End If
        If e.KeyCode = Keys.S And e.Alt = True Then
            saveAndClose()
        End If

    End Sub

    Private Sub UCRepositoryAddServer_Load(sender As Object, e As EventArgs) Handles Me.Load
        If RepositoryCollection IsNot Nothing And (EditExistingServerName IsNot Nothing Or EditExistingServerAddress IsNot Nothing) Then
            LoadAndFillServerDetails()
        End If
    End Sub

    Private Sub DlsqlAuthDialog1_Load(sender As Object, e As EventArgs) Handles DlsqlAuthDialog1.Load

    End Sub
    ''' <summary>
    ''' Once the name is seen as the default "NewServer0001", this flag is never reset. So if the
    ''' user types "sql01" and then "sql02" as the address, the logical name follows both changes.
    ''' </summary>
    Dim AlignDescriptionToServerName As Boolean = False
    Private Sub DlsqlAuthDialog1_serverNameChanged(serverName As String) Handles DlsqlAuthDialog1.serverNameChanged
        If txtServerName.Text = "NewServer0001" Then
            AlignDescriptionToServerName = True
        End If
        ' An empty server name leaves the logical name untouched.
        If serverName <> "" And AlignDescriptionToServerName = True Then
            txtServerName.Text = serverName
        End If

    End Sub
End Class
