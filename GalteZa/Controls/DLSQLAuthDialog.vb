Namespace Global.GalteZaUC.UserControls
    ''' <summary>
    ''' Server, server type, port, authentication, user, password and database of a connection.
    ''' Every edit goes straight into ConnectionSettings; ApplySettingsToUI shows changes made to
    ''' it in code. ConnectionValidate tests the connection and raises ConnectionTestStatusChanged.
    ''' </summary>
    Public Class DLSQLAuthDialog
        Inherits UserControl

        Public Enum DialogTypeEnum
            NO_DATABASE = 0
            DatabaseTable = 1
        End Enum

        ''' <summary>
        ''' Raised by every ConnectionValidate with the status it found.
        ''' </summary>
        Public Event ConnectionTestStatusChanged(ConnectionStatus As GalteZa.SqlLib.Connection_Status_Enum)
        Public Event serverNameChanged(serverName As String)

        ''' <summary>
        ''' Server and database boxes are public so hosts can fill or read them directly. Every edit
        ''' still flows into ConnectionSettings.
        ''' </summary>
        Public WithEvents cboServerName As New ComboBox
        Public WithEvents cboDatabase As New ComboBox
        Private WithEvents cboServerType As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        Private WithEvents cboAuthentication As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList}
        ''' <summary>
        ''' 0 means the server type's default port, as its label says.
        ''' </summary>
        Private WithEvents txtPort As New NumericUpDown With {.Maximum = 65535}
        Private WithEvents txtUsername As New TextBox
        Private WithEvents txtPassword As New TextBox With {.UseSystemPasswordChar = True}
        Private WithEvents btnTest As New Button With {.Text = "&Test connection", .AutoSize = True}
        Private ReadOnly lblResult As New Label With {.AutoSize = True}
        Private ReadOnly lblDatabase As New Label With {.Text = "&Database:", .AutoSize = True}
        Private ReadOnly lblServerType As New Label With {.Text = "Server &type:", .AutoSize = True}
        Private ReadOnly _working As New MRG.Controls.UI.LoadingCircle With {.Size = New Size(24, 24), .Visible = False}
        ''' <summary>
        ''' Its Settings object is ConnectionSettings itself, so field edits change the object the
        ''' caller holds.
        ''' </summary>
        Private ReadOnly _sql As New GalteZa.SqlLib
        ''' <summary>
        ''' Set while ApplySettingsToUI fills the fields, so their change events do not write the
        ''' half-filled values back into the settings.
        ''' </summary>
        Private _applying As Boolean
        Private _dialogType As DialogTypeEnum = DialogTypeEnum.DatabaseTable
        Private _showServerType As Boolean = True
        ''' <summary>Each server type's own system database, in the order of the type list.</summary>
        Private Shared ReadOnly SystemDatabases As String() = {"master", "mysql", "postgres"}

        ''' <summary>
        ''' Both lists are in enum order, because SelectedIndex and the settings' enums are
        ''' converted into each other directly. Index 1 of the authentication list is Windows
        ''' Authentication.
        ''' </summary>
        Public Sub New()
            cboServerType.Items.AddRange({"SQL Server", "MySQL", "PostgreSQL"})
            cboAuthentication.Items.AddRange({"SQL Server Authentication", "Windows Authentication"})
            ' Each row pairs a label with its field. Relayout stacks them in this order.
            Dim rows As New List(Of (Label As Control, Field As Control)) From {
                (lblServerType, cboServerType), (New Label With {.Text = "&Server:", .AutoSize = True}, cboServerName),
                (New Label With {.Text = "P&ort (0: default):", .AutoSize = True}, txtPort),
                (New Label With {.Text = "&Authentication:", .AutoSize = True}, cboAuthentication),
                (New Label With {.Text = "&User name:", .AutoSize = True}, txtUsername), (New Label With {.Text = "&Password:", .AutoSize = True}, txtPassword),
                (lblDatabase, cboDatabase)}
            _rows = rows
            ' 28 pixels per row plus 40 for the test button and its result.
            Size = New Size(340, 40 + rows.Count * 28)
            For Each r In rows
                r.Field.Width = 200
                r.Field.Anchor = AnchorStyles.Top Or AnchorStyles.Left Or AnchorStyles.Right
                Controls.Add(r.Label)
                Controls.Add(r.Field)
            Next
            Controls.AddRange({btnTest, lblResult, _working})
            Relayout()
            ' Fresh settings exist before the fields are filled, so ConnectionSettings is never
            ' Nothing.
            _sql.Settings = New GalteZa.SQLLibConnectionSettings
            ApplySettingsToUI()
        End Sub

        Private ReadOnly _rows As List(Of (Label As Control, Field As Control))

        ''' <summary>Stacks the rows that are shown, then the test button and its result.</summary>
        Private Sub Relayout()
            Dim y As Integer = 4
            ' Hidden rows are skipped so the rest close up with no gap. With both server type and
            ' database hidden, five rows remain and the button lands at y = 4 + 5 × 28 = 144.
            For Each r In _rows.Where(Function(x) Not (x.Field Is cboServerType AndAlso Not _showServerType) AndAlso Not (x.Field Is cboDatabase AndAlso _dialogType = DialogTypeEnum.NO_DATABASE))
                ' Labels sit 4 pixels lower than their fields so their text lines up.
                r.Label.Top = y + 4
                r.Field.Location = New Point(130, y)
                y += 28
            Next
            btnTest.Location = New Point(130, y)
            lblResult.Location = New Point(130 + btnTest.Width + 8, y + 6)
        End Sub

#Region "Properties"
        Public Property ConnectionSettings As GalteZa.SQLLibConnectionSettings
            Get
                Return _sql.Settings
            End Get
            Set(value As GalteZa.SQLLibConnectionSettings)
                ' Nothing becomes new settings, and the fields then show the new object.
                _sql.Settings = If(value, New GalteZa.SQLLibConnectionSettings)
                ApplySettingsToUI()
            End Set
        End Property

        ''' <summary>The connection these settings make.</summary>
        Public ReadOnly Property SqllibConnection As GalteZa.SqlLib
            Get
                Return _sql
            End Get
        End Property

        ''' <summary>What the last test found, NotConnected once the settings have changed since.</summary>
        Public ReadOnly Property ConnectionStatus As GalteZa.SqlLib.Connection_Status_Enum
            Get
                Return _sql.CurrentConnectionStatus
            End Get
        End Property

        Public Property LoggerObject As GalteZa.DLLogger
            Get
                Return _sql.LoggerObject
            End Get
            Set(value As GalteZa.DLLogger)
                _sql.LoggerObject = value
            End Set
        End Property

        ''' <summary>The database used when none is chosen.</summary>
        Public Property defaultDatabase As String

        Public Property DialogType As DialogTypeEnum
            Get
                Return _dialogType
            End Get
            Set(value As DialogTypeEnum)
                _dialogType = value
                ' The field's visibility follows the label, so both hide together and Relayout
                ' drops the row.
                lblDatabase.Visible = value <> DialogTypeEnum.NO_DATABASE
                cboDatabase.Visible = lblDatabase.Visible
                Relayout()
            End Set
        End Property

        Public Property DatabaseLabelValue As String
            Get
                Return lblDatabase.Text
            End Get
            Set(value As String)
                lblDatabase.Text = value
            End Set
        End Property

        Public Property DatabaseSelectionEnabled As Boolean
            Get
                Return cboDatabase.Enabled
            End Get
            Set(value As Boolean)
                cboDatabase.Enabled = value
            End Set
        End Property

        ''' <summary>Opening the server box's list shows the servers this dialog has connected to.</summary>
        Public Property ServerBrowserEnabled As Boolean = True

        Public Property ShowServerType As Boolean
            Get
                Return _showServerType
            End Get
            Set(value As Boolean)
                _showServerType = value
                cboServerType.Visible = value
                lblServerType.Visible = value
                Relayout()
            End Set
        End Property

        Public Property ShowTestConnection As Boolean
            Get
                Return btnTest.Visible
            End Get
            Set(value As Boolean)
                btnTest.Visible = value
            End Set
        End Property

        Public Property showTestConnectionResultLabel As Boolean
            Get
                Return lblResult.Visible
            End Get
            Set(value As Boolean)
                lblResult.Visible = value
            End Set
        End Property

        Public Property WorkingCirclePosition As Point
            Get
                Return _working.Location
            End Get
            Set(value As Point)
                _working.Location = value
            End Set
        End Property
#End Region

        ''' <summary>Shows ConnectionSettings in the fields.</summary>
        Public Sub ApplySettingsToUI()
            _applying = True
            With ConnectionSettings
                ' The enums map straight onto list indexes, matching the order set in the
                ' constructor.
                cboServerType.SelectedIndex = CInt(.Server_Type)
                cboServerName.Text = .Server_Address
                ' NumericUpDown rejects values outside its range, so the stored port is clamped
                ' into 0 to 65535 first.
                txtPort.Value = Math.Max(0, Math.Min(65535, .Server_Port))
                cboAuthentication.SelectedIndex = CInt(.Authentication_Type)
                txtUsername.Text = .Username
                txtPassword.Text = .Password
                ' With no database in the settings, the box shows defaultDatabase.
                cboDatabase.Text = If(.Database, defaultDatabase)
                txtUsername.Enabled = .Authentication_Type <> GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum.Integrated_Security
                txtPassword.Enabled = txtUsername.Enabled
            End With
            _applying = False
        End Sub

        Private Sub FieldChanged(sender As Object, e As EventArgs) Handles cboServerType.SelectedIndexChanged, cboServerName.TextChanged, txtPort.ValueChanged,
                cboAuthentication.SelectedIndexChanged, txtUsername.TextChanged, txtPassword.TextChanged, cboDatabase.TextChanged
            ' Skips the echo of ApplySettingsToUI's own writes.
            If _applying Then Return
            ' A new server type moves the database from the previous type's system database to its own.
            If sender Is cboServerType AndAlso ConnectionSettings.Database = SystemDatabases(CInt(ConnectionSettings.Server_Type)) Then cboDatabase.Text = SystemDatabases(Math.Max(0, cboServerType.SelectedIndex))
            With ConnectionSettings
                ' SelectedIndex is -1 when nothing is chosen, so Max maps it to the first type and
                ' the first authentication.
                .Server_Type = CType(Math.Max(0, cboServerType.SelectedIndex), GalteZa.SQLLibConnectionSettings.Server_Type_Enum)
                .Server_Address = cboServerName.Text
                .Server_Port = CLng(txtPort.Value)
                .Authentication_Type = CType(Math.Max(0, cboAuthentication.SelectedIndex), GalteZa.SQLLibConnectionSettings.Authentication_Type_Enum)
                .Username = txtUsername.Text
                .Password = txtPassword.Text
                ' An empty box stores defaultDatabase instead of an empty name.
                .Database = If(cboDatabase.Text = "", defaultDatabase, cboDatabase.Text)
                ' Marks the settings as changed for whoever holds them.
                .IsDirty = True
            End With
            ' Windows Authentication (index 1) needs no user name or password.
            txtUsername.Enabled = cboAuthentication.SelectedIndex <> 1
            txtPassword.Enabled = txtUsername.Enabled
            If sender Is cboServerName Then RaiseEvent serverNameChanged(cboServerName.Text)
        End Sub

        ''' <summary>Tests the connection, shows and raises the result.</summary>
        Public Function ConnectionValidate() As GalteZa.SqlLib.Connection_Status_Enum
            _working.Visible = True
            _working.Active = True
            Cursor = Cursors.WaitCursor
            ' Lets the loading circle and the wait cursor paint before the blocking test runs.
            Application.DoEvents()
            Dim status As GalteZa.SqlLib.Connection_Status_Enum = _sql.ValidateConnectionStatusAsync()
            _working.Active = False
            _working.Visible = False
            Cursor = Cursors.Default
            ' Only Connected and LoginFailed have their own text. Any other status reads as "Could
            ' not connect".
            lblResult.Text = If(status = GalteZa.SqlLib.Connection_Status_Enum.Connected, "Connected", If(status = GalteZa.SqlLib.Connection_Status_Enum.LoginFailed, "Login failed", "Could not connect"))
            lblResult.ForeColor = If(status = GalteZa.SqlLib.Connection_Status_Enum.Connected, Color.Green, Color.DarkRed)
            ' Each server reached successfully is added once to the server box's list, when
            ' ServerBrowserEnabled is set.
            If status = GalteZa.SqlLib.Connection_Status_Enum.Connected AndAlso ServerBrowserEnabled AndAlso Not cboServerName.Items.Contains(cboServerName.Text) Then
                cboServerName.Items.Add(cboServerName.Text)
            End If
            RaiseEvent ConnectionTestStatusChanged(status)
            Return status
        End Function

        Private Sub btnTest_Click(sender As Object, e As EventArgs) Handles btnTest.Click
            ConnectionValidate()
        End Sub

        ''' <summary>Opening the database list fills it with the server's databases.</summary>
        Private Sub cboDatabase_DropDown(sender As Object, e As EventArgs) Handles cboDatabase.DropDown
            ' Kept because clearing and refilling the items can change the box's text. It is
            ' restored afterwards, even when the query fails.
            Dim current As String = cboDatabase.Text
            Dim sql As String
            ' Each server type lists its databases with its own query. Anything other than MySQL
            ' or PostgreSQL uses the SQL Server catalogue.
            Select Case ConnectionSettings.Server_Type
                Case GalteZa.SQLLibConnectionSettings.Server_Type_Enum.MySQL
                    sql = "SHOW DATABASES"
                Case GalteZa.SQLLibConnectionSettings.Server_Type_Enum.Postgresql
                    sql = "SELECT datname FROM pg_database WHERE NOT datistemplate ORDER BY datname"
                Case Else
                    sql = "SELECT name FROM sys.databases ORDER BY name"
            End Select
            Try
                cboDatabase.Items.Clear()
                ' The first column of each row is taken as the database name.
                For Each r As DataRow In _sql.OpenDataTable(sql).Rows
                    cboDatabase.Items.Add(r(0).ToString)
                Next
            Catch ex As Exception
                ' A failed query is logged and leaves the list empty. The dropdown still opens.
                LoggerObject?.ReportError(ex, "DLSQLAuthDialog.DatabaseList")
            End Try
            cboDatabase.Text = current
        End Sub

    End Class
End Namespace
