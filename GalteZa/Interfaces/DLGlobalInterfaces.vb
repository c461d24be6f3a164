Namespace Interfaces
    ''' <summary>The repository's records as the parts hand them to each other.</summary>
    Public Class DLGlobalInterfaces

        ''' <summary>
        ''' A server as the repository stores it. The connection fields use the same enums as
        ''' SQLLibConnectionSettings; serverLogicalname and serverComments have no counterpart
        ''' there.
        ''' </summary>
        Public Class IRepositoryServer
            Public Property serverGuid As Guid
            Public Property serverAddress As String
            Public Property serverLogicalname As String
            Public Property serverComments As String
            Public Property serverType As SQLLibConnectionSettings.Server_Type_Enum
            ''' <summary>
            ''' SQLLibConnectionSettings treats a port of 0 as the default port for the server's
            ''' type.
            ''' </summary>
            Public Property ServerPort As Long
            Public Property protocol As SQLLibConnectionSettings.Server_Protocol_Enum
            Public Property AuthenticationType As SQLLibConnectionSettings.Authentication_Type_Enum
            Public Property username As String
            Public Property password As String
            Public Property defaultDatabase As String
            Public Property Encrypt As Boolean
        End Class

        Public Class IRepositoryGroup
            Public Property groupGuid As Guid
            Public Property groupName As String
            ''' <summary>
            ''' The parent group is referred to by name, not by its Guid.
            ''' </summary>
            Public Property parentGroupName As String
            Public Property lastUpdated As Date
        End Class

    End Class
End Namespace
