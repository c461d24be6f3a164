' A form-hosted control for creating or editing a repository group. On load, if
' RepositoryCollection is set, it fills the parent-group combo from the collection's group table
' and, when an existing GUID or name is given, fills in that group's name and parent. Saving, by
' button or Enter key, passes the typed name, stored GUID and chosen parent to the collection's
' groupSave and disposes the hosting form on success. Exceptions go to ReportError, which logs
' only when a project wrapper with a logger is set.
Option Explicit On

#Region " Imports "

Imports Ascend
Imports GalteZa

#End Region

Public Class ucRepositoryAddGroup
#Region " Properties "

    ''' <summary>
    ''' Backing field for ProjectWrapper; ReportError checks it, so errors are dropped silently
    ''' while it is Nothing.
    ''' </summary>
    Private WithEvents PW As Common.DLProjectWrapper

    Public Property RepositoryCollection As GalteZaRepository.Repository.DLRepositoryCollection
    Public Property ExistingGroupGuid As Guid
    Public Property ExistingGroupname As String
    ''' <summary>
    ''' Applied last in LoadAndFillGroupDetails, so a caller-supplied parent overrides the parent
    ''' read from an existing group.
    ''' </summary>
    Public Property ParentGroup As String = Nothing

    Public Property ProjectWrapper As GalteZa.Common.DLProjectWrapper
        Get
            Return PW

        End Get
        Set(ByVal value As Common.DLProjectWrapper)
            PW = value
        End Set
    End Property

    Private Sub ReportError(ByVal ex As System.Exception,
                                  Optional ByVal sName As String = "",
                                  Optional ByVal overrideDefaultSeverity As DLLogger.LogSeverity_Enum = DLLogger.LogSeverity_Enum.Error,
                                  Optional ByVal includeMsgBox As Boolean = False,
                                  Optional ByVal extraInfo As String = Nothing)

        If PW IsNot Nothing AndAlso PW.myLogger IsNot Nothing Then
            PW.ReportError(ex, sName, overrideDefaultSeverity, includeMsgBox, extraInfo, False)
        End If

    End Sub

#End Region

#Region " Events "

    Private Sub btnSaveAndClose_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnSaveAndClose.ButtonClick
        groupSave()
    End Sub

    ''' <summary>
    ''' displayWarnings silences only the missing-repository message; a failed save still shows its
    ''' message box.
    ''' </summary>
    Public Sub groupSave(Optional ByVal displayWarnings As Boolean = True)

        Try

            If RepositoryCollection IsNot Nothing Then
                Dim sParentGroup As String = Nothing
                ' With no selection the parent stays Nothing; picking the blank first entry sends
                ' an empty string instead.
                If cboGroups.SelectedItem IsNot Nothing Then sParentGroup = cboGroups.SelectedItem.ToString
                If RepositoryCollection.groupSave(txtGroupName.Text,
                                                  ExistingGroupGuid,
                                                  sParentGroup,
                                                  0) Then


                    ' Disposing the host form closes the dialog, so this control must sit inside a
                    ' form.
                    ParentForm.Dispose()
                Else
                    MsgBox("Could not save group", MsgBoxStyle.Critical)
                End If
            Else
                If displayWarnings Then MsgBox("Could not connect to Repository", MsgBoxStyle.Critical)
            End If

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

#Region " Methods "

    Public Sub LoadAndFillGroupDetails()

        Try


            Dim dtGroups As DataTable

            ' Only reached with a collection set when called from the Load handler, which checks
            ' for it first.
            dtGroups = RepositoryCollection.groupsLoadAll

            If dtGroups IsNot Nothing Then


                cboGroups.Items.Clear()

                ' The blank first entry lets the user choose no parent group.
                cboGroups.Items.Add("")

                With cboGroups
                    For Each R As Object In dtGroups.Rows
                        ' Column index 1 of each group row supplies the displayed name.
                        .Items.Add(R(1))
                    Next

                End With

            End If

            ' Comparing the Guid with Nothing tests against Guid.Empty, so either a non-empty GUID
            ' or a non-null name triggers the lookup.
            If RepositoryCollection IsNot Nothing And (ExistingGroupGuid <> Nothing Or ExistingGroupname IsNot Nothing) Then
                Dim grp As Interfaces.DLGlobalInterfaces.IRepositoryGroup = RepositoryCollection.groupLoad(ExistingGroupGuid, ExistingGroupname)


                txtGroupName.Text = grp.groupName

                ' Keeps the loaded group's GUID, so a later groupSave receives it even when the
                ' group was found by name only.
                ExistingGroupGuid = grp.groupGuid

                If grp.parentGroupName IsNot Nothing Then cboGroups.Text = grp.parentGroupName

            End If

            If ParentGroup IsNot Nothing Then cboGroups.Text = ParentGroup

        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

#End Region

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()
     
        ' Add any initialization after the InitializeComponent() call.

        Try
            ' Runs straight after InitializeComponent, so it tests the designer's initial text and
            ' selects it for quick overtyping.
            If txtGroupName.Text = "New Group" Then txtGroupName.SelectAll()
        Catch ex As Exception
            ReportError(ex)
        End Try

    End Sub

    Private Sub btnCancel_ButtonClick(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.ButtonClick
        ParentForm.Dispose()
    End Sub

    Private Sub ucRepositoryAddGroup_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load

        If RepositoryCollection IsNot Nothing Then
            LoadAndFillGroupDetails()
        End If

    End Sub

    Private Sub txtGroupName_KeyDown(sender As Object, e As KeyEventArgs) Handles txtGroupName.KeyDown
        If e.KeyCode = Keys.Enter Then
            groupSave()
        End If

        ' Escape disposes the host form without saving; Enter above saves with warnings shown.
        If e.KeyCode = Keys.Escape Then ParentForm.Dispose()

    End Sub


End Class
