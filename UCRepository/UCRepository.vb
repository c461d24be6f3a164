' Declares the controls, background workers, public events and backing state of a user control for
' viewing and managing SQL servers, and disposes its component container. The WithEvents fields
' let handlers elsewhere in the partial class bind to them through Handles clauses. The private
' fields hold flags, data tables and collections that the whole class shares. Option Strict On
' below turns implicit narrowing conversions and late binding into compile errors throughout the
' file.
Option Explicit On
Option Strict On

Imports System.ComponentModel
Imports System.Collections.Generic
Imports DLTreeViewExtender
Imports GalteZa.DesignerTypes
Imports GalteZa
Imports GalteZa.Common


'The main repository class for viewing and managing sql servers.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class UCRepository
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' These fields are WithEvents, so assigning a new control to one moves any Handles-clause
    ''' handlers onto the new instance and detaches them from the old one.
    ''' </summary>
    Friend WithEvents mnuMain_Configuration As ToolStripMenuItem
    Friend WithEvents pProgressbarPanel As Panel
    Friend WithEvents pbProgress As ProgressBar
    Friend WithEvents LoadingCircle1 As MRG.Controls.UI.LoadingCircle
    Friend WithEvents Label3 As Label
    Friend WithEvents btnZoomIn As DLAlphaButton
    Friend WithEvents btnZoomOut As DLAlphaButton
    Friend WithEvents ToolStripMenuItem2 As ToolStripSeparator
    Friend WithEvents mnuMain_Version_Disabled As ToolStripMenuItem
    Friend WithEvents LoadingCircle2 As MRG.Controls.UI.LoadingCircle
    Friend WithEvents btnAddServer As DLAlphaButton
    Friend WithEvents BackgroundWorker2_VersionStatus As System.ComponentModel.BackgroundWorker
    Friend WithEvents ServerInfoToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ConnectWithToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents cMenu_Connect_RDP As ToolStripMenuItem
    Friend WithEvents cMenu_Connect_SSMS As ToolStripMenuItem
    Friend WithEvents cMenu_Connect_Profiler As ToolStripMenuItem
    Friend WithEvents mnuDebug As ToolStripMenuItem
    Friend WithEvents SwitchToMultipleSelectionToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem5 As ToolStripSeparator
    Friend WithEvents cMenu_Connect_ClipTable As ToolStripMenuItem
    Friend WithEvents cMenu_Connect_DatabaseFileExplorer As ToolStripMenuItem
    Friend WithEvents cMenu_Connect_LogTableViewer As ToolStripMenuItem
    Friend WithEvents MoreActionsToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents CopyConnectionStringToClipboardToolStripMenuItem As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem6 As ToolStripSeparator
    Friend WithEvents mnuMain_RefreshInstantGroups As ToolStripMenuItem
    Friend WithEvents ExpandToolStripMenuItem As ToolStripMenuItem
    ''' <summary>
    ''' Each BackgroundWorker runs only one job at a time, and calling RunWorkerAsync while it is
    ''' busy throws InvalidOperationException. These five are separate instances, so each can be
    ''' busy on its own without blocking the others.
    ''' </summary>
    Friend WithEvents bgGetDatabaseObjects As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgGetDatabaseObjects2 As System.ComponentModel.BackgroundWorker
    Friend WithEvents cMenu_Connect_SqlTableZip As ToolStripMenuItem
    Friend WithEvents btnSelectOK As DLAlphaButton
    Friend WithEvents mnuObjectProperties As ToolStripMenuItem
    Friend WithEvents bgGetDatabaseObjects3 As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgGetDatabaseObjects4 As System.ComponentModel.BackgroundWorker
    Friend WithEvents bgGetDatabaseObjects5 As System.ComponentModel.BackgroundWorker
    Friend WithEvents ImageList1_16x16 As System.Windows.Forms.ImageList

#Region "   Events   "
    ''' <summary>
    ''' Hosts subscribe to these public events. Raising an event that has no subscribers does
    ''' nothing.
    ''' </summary>
    Public Event Closed As ClosedEventHandler
    Public Event AssignToGroupMenuEH As System.EventHandler
    Public Event RepositoryItemSelected As RepositoryItemSelectedEventHandler
    Public Event RepositoryItemsSelected As RepositoryItemsSelectedEventHandler
    Public Event RepositoryRequestAddEditServerWindow As RepositoryRequestAddEditServerWindowEventHandler
    Public Event RepositoryRequestAddEditGroupWindow As RepositoryRequestAddEditGroupWindowEventHandler
    Public Event RepositoryRequestGroupInfo As RepositoryRequestGroupInfoEventHandler
    Public Event RepositoryRequestServerInfo As RepositoryRequestServerInfoEventHandler
    Public Event RepositoryRequestDatabaseInfo As RepositoryRequestDatabaseInfoEventHandler
    Public Event RepositoryRequestTableInfo As RepositoryRequestTableInfoEventHandler
    Public Event RepositoryRequestStoredProcFuncInfo As RepositoryRequestStoredProcFuncInfoEventHandler
    Public Event RepositoryRequestConfig As RepositoryRequestConfigEventHandler
    Public Event RepositoryRefreshStarted As RepositoryRefreshStartedEventHandler
    Public Event RepositoryRefreshCompleted As RepositoryRefreshCompletedEventHandler
#End Region

#Region "   Public Config"
    ''' <summary>
    ''' These backing fields keep Visual Basic defaults until assigned: the Boolean fields are
    ''' False, the Integer and enum fields are zero, and the Color fields are Color.Empty. For
    ''' example, _AutoExpandAllIgnoreAboveThisNumber starts at 0.
    ''' </summary>
    Private _AutoExpandAfterGroupCheck As Boolean
    Private _EmbedNumberForeColor As Drawing.Color
    Private _EmbedNumberBackColor As Drawing.Color
    Private _DatabaseObjectsTreeFillStyle As GalteZa.DLSqlServerObjectList.TreeFillStyleEnum
    Private _SelectedObject As SelectedObjectStruct
    Private _AllowExpandDatabases As Boolean
    Private _InstantServerSelection As Boolean
    Private _GroupNumberDisplay As GroupNumberDisplayEnum
    Private _AutoExpandAll As Boolean
    Private _AutoExpandAllIgnoreAboveThisNumber As Integer
    Private _EnterActsAsDoubleClick As Boolean
    Private _EnableInstantGroups As Boolean
    Private _ShowDatabases As Boolean
    Private _TreeShowGroups As Boolean
    Private _TreeShowConnectedGroup As Boolean
    Private _AutoLoad As Boolean
    Private _AsyncLoad As Boolean
    ''' <summary>
    ''' _selectedServers is Nothing until a list is assigned, so any code that reads it first must
    ''' allow for Nothing.
    ''' </summary>
    Private _selectedServers As List(Of String)
#End Region

#Region "   Private Config"
    Private Reg As GalteZa.DLRegistry

    ''' <summary>
    ''' Both completion flags and DTIsReady start as False.
    ''' </summary>
    Private Background1Complete As Boolean
    Private Background2Complete As Boolean
    Private DTIsReady As Boolean

    Private _UseDynamicFonts As Boolean

    Private _showLowerStats As Boolean

    ''' <summary>
    ''' All four DataTable fields are Nothing until assigned.
    ''' </summary>
    Private DT As DataTable
    Private DT_Groups As DataTable
    Private DT_ServersByVersion As DataTable
    Private DT_ServersByStatus As DataTable
    Private _NodeNavigator As Integer
    Private _ThemeColor1 As Color
    Private _ThemeColor2 As Color

    ' Animation

    Private FX As GalteZa.Effects.DLEffects

    Private AnimationStyle As AnimationStyleEnum
    Private SearchNodeGotFocus As Boolean
#End Region

    ''' <summary>
    ''' DLRepositoryCollection starts as Nothing. FillDatabaseObjects, on the next line, is created
    ''' with each control instance, so it begins as an empty list rather than Nothing.
    ''' </summary>
    Private DLRepositoryCollection As GalteZaRepository.Repository.DLRepositoryCollection
    Private FillDatabaseObjects As New List(Of FillDatabaseObjectsStruct)

    'UCRepository overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base UserControl disposal run even if disposing the
        ' components container throws.
        Try
            ' When disposing is False, the call comes from finalization and managed objects such
            ' as the container are left alone. The Nothing check stops the call from failing when
            ' the container was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
