Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                Return defaultInstance
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastUserName() As String
            Get
                Return CType(Me("LastUserName"),String)
            End Get
            Set
                Me("LastUserName") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property LastUserPassword() As String
            Get
                Return CType(Me("LastUserPassword"),String)
            End Get
            Set
                Me("LastUserPassword") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property RememberPwd() As Boolean
            Get
                Return CType(Me("RememberPwd"),Boolean)
            End Get
            Set
                Me("RememberPwd") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("55650")>  _
        Public ReadOnly Property RemotingPortDocumentTransfer() As Integer
            Get
                Return CType(Me("RemotingPortDocumentTransfer"),Integer)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("tcp")>  _
        Public ReadOnly Property ChannelType() As String
            Get
                Return CType(Me("ChannelType"),String)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("55651")>  _
        Public ReadOnly Property RemotingPortAccessRemote() As Integer
            Get
                Return CType(Me("RemotingPortAccessRemote"),Integer)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("396000")>  _
        Public ReadOnly Property ChunkSize() As Integer
            Get
                Return CType(Me("ChunkSize"),Integer)
            End Get
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowFolderIndexes() As Boolean
            Get
                Return CType(Me("ShowFolderIndexes"),Boolean)
            End Get
            Set
                Me("ShowFolderIndexes") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowFolderNotes() As Boolean
            Get
                Return CType(Me("ShowFolderNotes"),Boolean)
            End Get
            Set
                Me("ShowFolderNotes") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowDocsOnBottom() As Boolean
            Get
                Return CType(Me("ShowDocsOnBottom"),Boolean)
            End Get
            Set
                Me("ShowDocsOnBottom") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property LastSimpleManagerIDNew() As Integer
            Get
                Return CType(Me("LastSimpleManagerIDNew"),Integer)
            End Get
            Set
                Me("LastSimpleManagerIDNew") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property LastSimpleTemplateIDNew() As Integer
            Get
                Return CType(Me("LastSimpleTemplateIDNew"),Integer)
            End Get
            Set
                Me("LastSimpleTemplateIDNew") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property LastSimpleManagerIDScan() As Integer
            Get
                Return CType(Me("LastSimpleManagerIDScan"),Integer)
            End Get
            Set
                Me("LastSimpleManagerIDScan") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property LastSimpleTemplateIDScan() As Integer
            Get
                Return CType(Me("LastSimpleTemplateIDScan"),Integer)
            End Get
            Set
                Me("LastSimpleTemplateIDScan") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowDocTabs() As Boolean
            Get
                Return CType(Me("ShowDocTabs"),Boolean)
            End Get
            Set
                Me("ShowDocTabs") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property LastOpenedCabinetID() As Integer
            Get
                Return CType(Me("LastOpenedCabinetID"),Integer)
            End Get
            Set
                Me("LastOpenedCabinetID") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property IsUpgradeSettingsRequired() As Boolean
            Get
                Return CType(Me("IsUpgradeSettingsRequired"),Boolean)
            End Get
            Set
                Me("IsUpgradeSettingsRequired") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property StartUpMax() As Boolean
            Get
                Return CType(Me("StartUpMax"),Boolean)
            End Get
            Set
                Me("StartUpMax") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property StartUpWidth() As Integer
            Get
                Return CType(Me("StartUpWidth"),Integer)
            End Get
            Set
                Me("StartUpWidth") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("550")>  _
        Public Property StartupHeight() As Integer
            Get
                Return CType(Me("StartupHeight"),Integer)
            End Get
            Set
                Me("StartupHeight") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property PreviewOnBottom() As Boolean
            Get
                Return CType(Me("PreviewOnBottom"),Boolean)
            End Get
            Set
                Me("PreviewOnBottom") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("350")>  _
        Public Property FolderSplitWidth() As Integer
            Get
                Return CType(Me("FolderSplitWidth"),Integer)
            End Get
            Set
                Me("FolderSplitWidth") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("350")>  _
        Public Property DocumentSplitWidth() As Integer
            Get
                Return CType(Me("DocumentSplitWidth"),Integer)
            End Get
            Set
                Me("DocumentSplitWidth") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("350")>  _
        Public Property MainSplitWidth() As Integer
            Get
                Return CType(Me("MainSplitWidth"),Integer)
            End Get
            Set
                Me("MainSplitWidth") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PreviewEnabled() As Boolean
            Get
                Return CType(Me("PreviewEnabled"),Boolean)
            End Get
            Set
                Me("PreviewEnabled") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("500")>  _
        Public Property MaxReturnCountForSQL() As Integer
            Get
                Return CType(Me("MaxReturnCountForSQL"),Integer)
            End Get
            Set
                Me("MaxReturnCountForSQL") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property MonitorPath() As String
            Get
                Return CType(Me("MonitorPath"),String)
            End Get
            Set
                Me("MonitorPath") = value
            End Set
        End Property
        
        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property DontShowExitMessageOnClose() As Boolean
            Get
                Return CType(Me("DontShowExitMessageOnClose"),Boolean)
            End Get
            Set
                Me("DontShowExitMessageOnClose") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.GarroLia.Docs.Client.My.MySettings
            Get
                Return Global.GarroLia.Docs.Client.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
