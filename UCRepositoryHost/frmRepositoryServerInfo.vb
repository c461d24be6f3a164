' Shows server details by handing a SqlLib to the embedded UcServerInfo1 control and opening this
' form modelessly, or an error box if the control then holds no connection.
Imports GalteZa

Public Class frmRepositoryServerInfo

    ''' <summary>
    ''' Shows the server info
    ''' </summary>
    Public Sub ShowServerInfo(sqlctl As GalteZa.SqlLib, Optional ServerLogicalName As String = Nothing)

        ' A null sqlctl returns with no message at all, unlike ShowServerInfoDirect, which reports
        ' the error.
        If Not (sqlctl Is Nothing) Then

            UcServerInfo1.sqlControl = sqlctl

            ' Omitting ServerLogicalName leaves whatever name the control already holds.
            If Not (ServerLogicalName Is Nothing) Then
                UcServerInfo1.logicalServerName = ServerLogicalName
            End If

            If Not (UcServerInfo1.sqlControl Is Nothing) Then

                Me.Show()

            Else

                MessageBox.Show("Could not show server properties", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End If

        End If

    End Sub

    Public Sub ShowServerInfoDirect(ByVal sqlctl As SqlLib)

        UcServerInfo1.sqlControl = sqlctl

        If Not (UcServerInfo1.sqlControl Is Nothing) Then

            Me.Show()

        Else

            MessageBox.Show("Could not show server properties", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)

        End If

    End Sub

    Public Sub New()

        InitializeComponent()

    End Sub

End Class
