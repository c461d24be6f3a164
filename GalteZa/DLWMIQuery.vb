Imports System.Management

''' <summary>WMI queries on a server's machine, where WMI can be had.</summary>
Public Class DLWMIQuery

    Public Property ServerAddress As String

    Public Sub New(serverAddress As String)
        Me.ServerAddress = serverAddress
    End Sub

    ''' <summary>One row an object, one column a property. Throws where WMI cannot be reached.</summary>
    Public Function RunWmiQuery(wmiQuery As String) As DataTable
        ' WMI needs only the machine name, so any instance or port suffix is cut off: "db01\SQL1"
        ' and "db01,1433" both give "db01".
        Dim host As String = ServerAddress.Split({"\"c, ","c})(0)
        ' No ConnectionOptions are given, so the connection uses the current Windows user's
        ' credentials.
        Dim scope As New ManagementScope("\\" & host & "\root\cimv2")
        Dim t As New DataTable
        Using searcher As New ManagementObjectSearcher(scope, New ObjectQuery(wmiQuery)), results As ManagementObjectCollection = searcher.Get()
            For Each o As ManagementBaseObject In results
                Dim row As DataRow = t.NewRow()
                For Each p As PropertyData In o.Properties
                    ' Columns are added as properties first appear, so objects of different
                    ' classes can widen the table, and earlier rows hold DBNull in those columns.
                    If Not t.Columns.Contains(p.Name) Then t.Columns.Add(p.Name, GetType(Object))
                    row(p.Name) = If(p.Value, DBNull.Value)
                Next
                t.Rows.Add(row)
            Next
        End Using
        Return t
    End Function

    Public Function IsWmiEnabled() As Boolean
        Try
            ' Any exception, whether from connecting or from the query, counts as WMI being
            ' unavailable. The rows are thrown away.
            RunWmiQuery("SELECT Name FROM Win32_OperatingSystem")
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

End Class
