<Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "11.0.0.0")>  _
Friend NotInheritable Class DLRepositoryCollectionSettings
    Inherits Global.System.Configuration.ApplicationSettingsBase
    
    Private Shared defaultInstance As DLRepositoryCollectionSettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New DLRepositoryCollectionSettings()),DLRepositoryCollectionSettings)
    
    Public Shared ReadOnly Property [Default]() As DLRepositoryCollectionSettings
        Get
            Return defaultInstance
        End Get
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("serverLoadAll")>  _
    Public Property Servers() As String
        Get
            Return CType(Me("Servers"),String)
        End Get
        Set
            Me("Servers") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("groupsLoadAll")>  _
    Public Property Groups() As String
        Get
            Return CType(Me("Groups"),String)
        End Get
        Set
            Me("Groups") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("serverLoadAllForGroup")>  _
    Public Property ServersInGroup() As String
        Get
            Return CType(Me("ServersInGroup"),String)
        End Get
        Set
            Me("ServersInGroup") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("/*"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Variables for a specific Server %1"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"Overrides default list"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"*/"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"DECLARE @ServerID INT"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(9)&"SELECT @ServerID = ServerID FROM Servers WHER"& _ 
        "E ServerName=%1"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(9)&"SELECT VarID, VarName, VarDefaultValue AS VarValue FROM TestBits_Variables"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(9)&"WHERE VarID NOT IN (SELECT VarID F"& _ 
        "ROM TestBits_Server_Variables TSV WHERE ServerID=@ServerID)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"UNION"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(9)&"SELECT TSV.VarID, VarName, VarValue FROM TestBits_Server_Variables TSV "&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(9)&"INNER JOIN TestBits_Variables TV ON TSV.VarID=TV.VarID"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&Global.Microsoft.VisualBasic.ChrW(9)&"WHERE TSV.ServerID=@Se"& _ 
        "rverID")>  _
    Public Property ServerVariables() As String
        Get
            Return CType(Me("ServerVariables"),String)
        End Get
        Set
            Me("ServerVariables") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("INSERT INTO TestBits_Groups_ServersInGroup (ServerID, TBGroupID)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10)&"SELECT ServerID, 1 AS TBGroupID FROM Servers"& _ 
        " WHERE ServerID NOT IN (SELECT ServerID FROM TestBits_Groups_ServersInGroup)"&Global.Microsoft.VisualBasic.ChrW(13)&Global.Microsoft.VisualBasic.ChrW(10))>  _
    Public Property FillDefaultGroupsForAllServers() As String
        Get
            Return CType(Me("FillDefaultGroupsForAllServers"),String)
        End Get
        Set
            Me("FillDefaultGroupsForAllServers") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("SELECT Numerator FROM RepositoryCacheData WHERE Repository_Object={0}")>  _
    Public Property RepositoryCacheData() As String
        Get
            Return CType(Me("RepositoryCacheData"),String)
        End Get
        Set
            Me("RepositoryCacheData") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("UPDATE RepositoryCacheData SET Numerator=Numerator+1 WHERE Repository_Object={0}")>  _
    Public Property RepositoryCacheDataSet() As String
        Get
            Return CType(Me("RepositoryCacheDataSet"),String)
        End Get
        Set
            Me("RepositoryCacheDataSet") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("serverDelete")>  _
    Public Property serverDelete() As String
        Get
            Return CType(Me("serverDelete"),String)
        End Get
        Set
            Me("serverDelete") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("serverSave")>  _
    Public Property serverSave() As String
        Get
            Return CType(Me("serverSave"),String)
        End Get
        Set
            Me("serverSave") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("serverLoad")>  _
    Public Property serverLoad() As String
        Get
            Return CType(Me("serverLoad"),String)
        End Get
        Set
            Me("serverLoad") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("groupSave")>  _
    Public Property groupSave() As String
        Get
            Return CType(Me("groupSave"),String)
        End Get
        Set
            Me("groupSave") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("groupLoad")>  _
    Public Property groupLoad() As String
        Get
            Return CType(Me("groupLoad"),String)
        End Get
        Set
            Me("groupLoad") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("serverGroupAssign")>  _
    Public Property serverGroupAssign() As String
        Get
            Return CType(Me("serverGroupAssign"),String)
        End Get
        Set
            Me("serverGroupAssign") = value
        End Set
    End Property
    
    <Global.System.Configuration.UserScopedSettingAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Configuration.DefaultSettingValueAttribute("serverGroupUnassign")>  _
    Public Property serverGroupUnassign() As String
        Get
            Return CType(Me("serverGroupUnassign"),String)
        End Get
        Set
            Me("serverGroupUnassign") = value
        End Set
    End Property
End Class
