Option Strict On
Option Explicit On

Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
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
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property TwainSourceString() As String
            Get
                Return CType(Me("TwainSourceString"),String)
            End Get
            Set(ByVal value As String)
                Me("TwainSourceString") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("Fit To Width")>  _
        Public Property LastUsedImageSizeMode() As String
            Get
                Return CType(Me("LastUsedImageSizeMode"),String)
            End Get
            Set(ByVal value As String)
                Me("LastUsedImageSizeMode") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowPickScannerOnStart() As Boolean
            Get
                Return CType(Me("ShowPickScannerOnStart"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowPickScannerOnStart") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property IsScannerUIModal() As Boolean
            Get
                Return CType(Me("IsScannerUIModal"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsScannerUIModal") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowIndicators() As Boolean
            Get
                Return CType(Me("ShowIndicators"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowIndicators") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property UserScanerUIOnScan() As Boolean
            Get
                Return CType(Me("UserScanerUIOnScan"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("UserScanerUIOnScan") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property DisableScannerUIAfterAcquire() As Boolean
            Get
                Return CType(Me("DisableScannerUIAfterAcquire"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("DisableScannerUIAfterAcquire") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property AutoScanOnStartup() As Boolean
            Get
                Return CType(Me("AutoScanOnStartup"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("AutoScanOnStartup") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("134")>  _
        Public Property SplitterWidth() As Integer
            Get
                Return CType(Me("SplitterWidth"),Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SplitterWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property SelectionVisible() As Boolean
            Get
                Return CType(Me("SelectionVisible"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("SelectionVisible") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ShowMagnifier() As Boolean
            Get
                Return CType(Me("ShowMagnifier"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("ShowMagnifier") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property IsUpgradeSettingsRequired() As Boolean
            Get
                Return CType(Me("IsUpgradeSettingsRequired"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("IsUpgradeSettingsRequired") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property StartUpMax() As Boolean
            Get
                Return CType(Me("StartUpMax"),Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("StartUpMax") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("800")>  _
        Public Property StartUpWidth() As Integer
            Get
                Return CType(Me("StartUpWidth"),Integer)
            End Get
            Set(ByVal value As Integer)
                Me("StartUpWidth") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("550")>  _
        Public Property StartupHeight() As Integer
            Get
                Return CType(Me("StartupHeight"),Integer)
            End Get
            Set(ByVal value As Integer)
                Me("StartupHeight") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.GarroLia.Docs.Imager.My.MySettings
            Get
                Return Global.GarroLia.Docs.Imager.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
