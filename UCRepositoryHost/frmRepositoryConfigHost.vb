' Relays the two requests raised by the embedded UcRepositoryConfig1 control as this form's own
' events, so a caller subscribing to the form receives them without touching the control.
Imports GalteZa

Public Class frmRepositoryConfigHost

    Public Event AskingToCreateRepository(ByVal sqlConn As GalteZa.SqlLib)
    Public Event AskingToReloadRepository()

    ''' <summary>
    ''' Passes the same SqlLib instance through unchanged; the form itself does nothing with it.
    ''' </summary>
    Private Sub UcRepositoryConfig1_AskingToCreateRepository(ByVal sqlConn As SqlLib) Handles UcRepositoryConfig1.AskingToCreateRepository
        RaiseEvent AskingToCreateRepository(sqlConn)
    End Sub

    Private Sub UcRepositoryConfig1_AskingToReloadRepository() Handles UcRepositoryConfig1.AskingToReloadRepository
        RaiseEvent AskingToReloadRepository()
    End Sub

    Private Sub UcRepositoryConfig1_Load(sender As Object, e As EventArgs) Handles UcRepositoryConfig1.Load

    End Sub

    Public Sub New()

        InitializeComponent()

    End Sub
End Class
