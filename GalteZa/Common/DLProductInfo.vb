Imports Microsoft.Win32

Namespace Common
    ''' <summary>
    ''' The maker's products: each installed product keeps its executable's path (and its web page)
    ''' in the registry under Software\GalteZa\its branch name, as DLProjectWrapper.InitReg writes it.
    ''' </summary>
    Public Class DLProductInfo

        ''' <summary>The names callers and the launcher's tiles use for one product share its value.</summary>
        Public Enum ProductsEnum
            ClipTable = 1
            ProductEnumClipTable = 1
            DatabaseFileExplorer = 2
            ProductEnumDbFileExplorer = 2
            LogTableViewer = 3
            ProductEnumLogTableViewer = 3
            SqlTableZip = 4
            DLDataLoader = 4
            ProductEnumSqlTableZip = 4
            SuperBulkCopy = 5
            ProductEnumSuperBulkCopy = 5
            SqlStripes = 6
            ProductEnumSqlStripes = 6
            DCC = 7
            ProductEnumDCC = 7
            LoggerConsole = 8
            ProductEnumLoggerConsole = 8
        End Enum

        Public Property PW As DLProjectWrapper

        Public Sub New()
        End Sub

        Public Sub New(pw As DLProjectWrapper)
            Me.PW = pw
        End Sub

        Public Shared Function ProductEnumToRegistryBranchName(product As ProductsEnum) As String
            Select Case product
                Case ProductsEnum.ClipTable
                    Return "ClipTable"
                Case ProductsEnum.DatabaseFileExplorer
                    Return "DatabaseFileExplorer"
                Case ProductsEnum.LogTableViewer
                    Return "LogTableViewer"
                Case ProductsEnum.SqlTableZip
                    Return "SqlTableZip"
                Case ProductsEnum.SuperBulkCopy
                    Return "SuperBulkCopy"
                Case ProductsEnum.SqlStripes
                    Return "SqlStripes"
                Case ProductsEnum.DCC
                    Return "DCC"
                Case Else
                    Return "LoggerConsole"
            End Select
        End Function

        Private Shared Function Reg(product As ProductsEnum) As DLRegistry
            Return New DLRegistry With {.AppName = ProductEnumToRegistryBranchName(product)}
        End Function

        ''' <summary>The product's executable as registered; "" when it is not registered or the file is gone.</summary>
        Public Function GetProductExecutable(product As ProductsEnum) As String
            Dim path As String = Reg(product).GetValue("ExecutablePath", "")
            If path <> "" AndAlso IO.File.Exists(path) Then Return path
            PW?.WriteDebug("Product not installed: " & ProductEnumToRegistryBranchName(product), "DLProductInfo")
            Return ""
        End Function

        Public Function IsProductInstalled(product As ProductsEnum) As Boolean
            Return GetProductExecutable(product) <> ""
        End Function

        ''' <summary>The product's download page: the registered one, else its page on the maker's site.</summary>
        Public Shared Function GetProductWebPage(product As ProductsEnum) As String
            Return Reg(product).GetValue("WebPage", "http://galteza.com/" & ProductEnumToRegistryBranchName(product).ToLowerInvariant())
        End Function

    End Class
End Namespace
