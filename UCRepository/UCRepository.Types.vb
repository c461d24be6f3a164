' Declares the shared types of the repository user control: an enum that classifies repository
' objects from root down to code objects, public delegate signatures named for refresh start and
' completion and for requests to open add/edit, info and configuration windows, a structure
' pairing an object's name with its type, and two private delegates. The request delegates all
' carry the repository collection, so a receiver works against the same collection as the sender.
Partial Class UCRepository
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Values run 0 to 7 with Unknown at 0, so a field or variable of this type that was never
    ''' assigned reads as RepositoryObjectTypeUnknown.
    ''' </summary>
    Public Enum RepositoryObjectType As Integer
        RepositoryObjectTypeUnknown = 0
        RepositoryObjectTypeRoot = 1
        RepositoryObjectTypeGroup = 2
        RepositoryObjectTypeServer = 3
        RepositoryObjectTypeDatabase = 4
        RepositoryObjectTypeTable = 5
        RepositoryObjectTypeView = 6
        RepositoryObjectTypeCode = 7
    End Enum

    Public Delegate Sub RepositoryRefreshCompletedEventHandler()
    Public Delegate Sub RepositoryRefreshStartedEventHandler()
    Public Delegate Sub RepositoryRequestAddEditGroupWindowEventHandler(ByVal GroupName As String, ByVal RepositoryCollection As Global.UCRepository.GalteZaRepository.Repository.DLRepositoryCollection)
    ''' <summary>
    ''' Unlike the group signature, the server add/edit signature carries an extra Boolean plus a
    ''' proposed server name and address.
    ''' </summary>
    Public Delegate Sub RepositoryRequestAddEditServerWindowEventHandler(ByVal enforceInsert As Boolean, ByVal NewServerName As String, ByVal NewServerAddress As String, ByVal RepositoryCollection As Global.UCRepository.GalteZaRepository.Repository.DLRepositoryCollection)
    Public Delegate Sub RepositoryRequestConfigEventHandler()
    ''' <summary>
    ''' The database, table and stored-procedure/function info signatures add a SqlLib instance and
    ''' a database name, while the group and server ones pass only a name.
    ''' </summary>
    Public Delegate Sub RepositoryRequestDatabaseInfoEventHandler(ByVal SqlLibControl As GalteZa.SqlLib, ByVal DatabaseName As String, ByVal RepositoryCollection As Global.UCRepository.GalteZaRepository.Repository.DLRepositoryCollection)
    Public Delegate Sub RepositoryRequestGroupInfoEventHandler(ByVal GroupName As String, ByVal RepositoryCollection As Global.UCRepository.GalteZaRepository.Repository.DLRepositoryCollection)
    Public Delegate Sub RepositoryRequestServerInfoEventHandler(ByVal ServerName As String, ByVal RepositoryCollection As Global.UCRepository.GalteZaRepository.Repository.DLRepositoryCollection)
    Public Delegate Sub RepositoryRequestStoredProcFuncInfoEventHandler(ByVal SqlLibControl As GalteZa.SqlLib, ByVal DatabaseName As String, ByVal CodeObjectName As String, ByVal RepositoryCollection As Global.UCRepository.GalteZaRepository.Repository.DLRepositoryCollection)
    Public Delegate Sub RepositoryRequestTableInfoEventHandler(ByVal SqllibControl As GalteZa.SqlLib, ByVal DatabaseName As String, ByVal TableName As String, ByVal RepositoryCollection As Global.UCRepository.GalteZaRepository.Repository.DLRepositoryCollection)

    ''' <summary>
    ''' As a value type it copies on assignment; a default instance has a Nothing name and an
    ''' Unknown type.
    ''' </summary>
    Public Structure SelectedObjectStruct
        Public SelectedObjectName As String
        Public SelectedObjectType As RepositoryObjectType
    End Structure

    ''' <summary>
    ''' Being private, these two delegate types are usable only inside UCRepository; their parameter
    ''' lists match a find-and-mark routine and a query-result handler.
    ''' </summary>
    Private Delegate Sub _FindAndMarkDelegate(ByVal NodeName As String, ByVal NodeImageKey As String)
    Private Delegate Sub _SqlMultiListener_ServerQueryExecutionResult_Delegate(ByVal QueryExecutionResult As GalteZa.SqlLib.QueryExecutionResultEnum, ByVal ServerDetails As GalteZa.SQLLibConnectionSettings, ByVal QueryText As String, ByVal ExtraInfo As String)

End Class
