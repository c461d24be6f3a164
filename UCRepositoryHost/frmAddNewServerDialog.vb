''' <summary>
''' Hosts the add/edit server panel; the panel closes the form when it is done.
''' </summary>
Public Class frmAddNewServerDialog

End Class
