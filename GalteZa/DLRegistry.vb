Imports Microsoft.Win32

''' <summary>
''' The program's settings in the current user's registry, under Software\GalteZa\AppName.
''' </summary>
Public Class DLRegistry

    ''' <summary>
    ''' Opened under HKEY_CURRENT_USER, so each Windows user has separate settings.
    ''' </summary>
    Public Const MakerKey As String = "Software\GalteZa"

    Public Property AppName As String = ""
    Public Property LoggerObject As DLLogger

    Private Function OpenKey() As RegistryKey
        ' CreateSubKey opens the key writable and creates it when it is missing, so even a read
        ' leaves the key behind. An empty AppName uses Software\GalteZa itself.
        Return Registry.CurrentUser.CreateSubKey(MakerKey & If(AppName = "", "", "\" & AppName))
    End Function

    ''' <summary>
    ''' The stored value, else defaultValue, which is then stored too when writeDefaultIfMissing is set.
    ''' </summary>
    Public Function GetValue(name As String, Optional defaultValue As Object = Nothing, Optional writeDefaultIfMissing As Boolean = False) As Object
        Try
            Using key As RegistryKey = OpenKey()
                ' RegistryKey.GetValue gives Nothing for a missing name, which sends the call on
                ' to the default.
                Dim value As Object = key.GetValue(name)
                If value IsNot Nothing Then Return value
                ' The default is stored as its text whatever its type, while the caller still gets
                ' back the object it passed. A Nothing default is never written.
                If writeDefaultIfMissing AndAlso defaultValue IsNot Nothing Then key.SetValue(name, defaultValue.ToString)
            End Using
        Catch ex As Exception
            ' The failure is logged (or dropped when there is no logger) and the default is
            ' returned.
            LoggerObject?.ReportError(ex, "DLRegistry.GetValue")
        End Try
        Return defaultValue
    End Function

    Public Sub SetValue(name As String, value As Object, Optional kind As RegistryValueKind = RegistryValueKind.String)
        Try
            Using key As RegistryKey = OpenKey()
                Select Case kind
                    ' CInt and CLng throw on a value that will not convert. That failure is logged
                    ' like any other, and nothing is written.
                    Case RegistryValueKind.DWord
                        key.SetValue(name, CInt(value), kind)
                    Case RegistryValueKind.QWord
                        key.SetValue(name, CLng(value), kind)
                    Case Else
                        ' Every other kind stores the value's text, with Nothing stored as "".
                        key.SetValue(name, If(value Is Nothing, "", value.ToString), kind)
                End Select
            End Using
        Catch ex As Exception
            LoggerObject?.ReportError(ex, "DLRegistry.SetValue")
        End Try
    End Sub

End Class
