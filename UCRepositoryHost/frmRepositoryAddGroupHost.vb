''' <summary>
''' Declares a form class that defines no members or handlers.
''' </summary>
Public Class frmRepositoryAddGroupHost

End Class
