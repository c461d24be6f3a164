Namespace Common
    Public Class DLCommonFunctions

        ''' <summary>The argument named name ("/name" or "/name:value"), or Nothing.</summary>
        Public Function ParseCommandLineArgs(args As String(), name As String) As String
            Return args?.FirstOrDefault(Function(a) a.Equals(name, StringComparison.OrdinalIgnoreCase) OrElse
                                            a.StartsWith(name & ":", StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>The value of "/name:value", without quotes; Nothing when the argument is missing.</summary>
        Public Function ParseCommandLineValues(args As String(), name As String) As String
            Dim arg As String = ParseCommandLineArgs(args, name)
            If arg Is Nothing OrElse arg.Length <= name.Length Then Return Nothing
            Return arg.Substring(name.Length + 1).Trim(""""c)
        End Function

        Public Function IsGuid(value As String) As Boolean
            Dim g As Guid
            Return Guid.TryParse(value, g)
        End Function

        ''' <summary>Sets the cursor of the control and of all the controls in it.</summary>
        Public Sub SetCursorNested(control As Control, cursor As Cursor)
            control.Cursor = cursor
            For Each child As Control In control.Controls
                SetCursorNested(child, cursor)
            Next
        End Sub

        Public Function inArray(values As String(), value As String) As Boolean
            Return values.Contains(value, StringComparer.OrdinalIgnoreCase)
        End Function

    End Class
End Namespace
