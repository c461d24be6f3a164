Imports System.ComponentModel
Imports DevExpress.XtraGrid
Imports DevExpress.XtraGrid.Views.BandedGrid
Imports DevExpress.XtraGrid.Views.Grid
Imports DLCoreEngine
Imports DotNetSqlInfoExtractorControl
Imports UCRepository.QueryObjects
Imports UCRepository.RepositoryItem
Imports VBCommon.DLAscendEngine
Imports System.Data.SqlClient
Imports DLSettings.Configurations.DBConfigurationsDocument
Imports DLCoreEngineCo.BaseDBAccess
Imports UCRepository.Repository
Imports UCRepository.DBObject
Imports VBCommon.Support.CActivationModel
Imports DotNetRepositoryForm
Imports UCRepository.GlobalConstantsCls
Imports UCRepository.Setup
Imports System.Data.Common
Imports VBCommon.DependencyInjection
Imports DLCoreEngine.DLLogFileCLS
Imports UCRepository.frmTagDescription
Imports VBCommon
Imports DevExpress.XtraEditors.Mask
Imports UCRepository.MODULE_UCRepository
Imports UCRepository.GlobalConstants

Partial Public Class UCRepository
    Inherits System.Windows.Forms.UserControl

End Class
