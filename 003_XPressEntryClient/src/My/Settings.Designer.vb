Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),  _
     Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
    Private Shared addedHandler As Boolean

    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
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
        Public Property HostName() As String
            Get
                Return CType(Me("HostName"),String)
            End Get
            Set
                Me("HostName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("localhost")>  _
        Public Property SynchronizerMachineName() As String
            Get
                Return CType(Me("SynchronizerMachineName"),String)
            End Get
            Set
                Me("SynchronizerMachineName") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property SettingsUpdated() As Boolean
            Get
                Return CType(Me("SettingsUpdated"),Boolean)
            End Get
            Set
                Me("SettingsUpdated") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property EnabledReadersOnly() As Boolean
            Get
                Return CType(Me("EnabledReadersOnly"),Boolean)
            End Get
            Set
                Me("EnabledReadersOnly") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property RFIDReadersOnly() As Boolean
            Get
                Return CType(Me("RFIDReadersOnly"),Boolean)
            End Get
            Set
                Me("RFIDReadersOnly") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property ValidateServiceCertificate() As Boolean
            Get
                Return CType(Me("ValidateServiceCertificate"),Boolean)
            End Get
            Set
                Me("ValidateServiceCertificate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("XPressEntryService")>  _
        Public Property ServiceCertificateIdentity() As String
            Get
                Return CType(Me("ServiceCertificateIdentity"),String)
            End Get
            Set
                Me("ServiceCertificateIdentity") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("en-US")>  _
        Public Property SelectedAppCulture() As String
            Get
                Return CType(Me("SelectedAppCulture"),String)
            End Get
            Set
                Me("SelectedAppCulture") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>  _
        Public Property ActivityLimit() As Integer
            Get
                Return CType(Me("ActivityLimit"),Integer)
            End Get
            Set
                Me("ActivityLimit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1000")>  _
        Public Property UserLimit() As Integer
            Get
                Return CType(Me("UserLimit"),Integer)
            End Get
            Set
                Me("UserLimit") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("500")>  _
        Public Property _filter_activity_max_records() As Integer
            Get
                Return CType(Me("_filter_activity_max_records"),Integer)
            End Get
            Set
                Me("_filter_activity_max_records") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property _display_filter_activity() As Integer
            Get
                Return CType(Me("_display_filter_activity"),Integer)
            End Get
            Set
                Me("_display_filter_activity") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property _filter_activity_time_constant() As Integer
            Get
                Return CType(Me("_filter_activity_time_constant"),Integer)
            End Get
            Set
                Me("_filter_activity_time_constant") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property _display_filtered_activity_images() As Boolean
            Get
                Return CType(Me("_display_filtered_activity_images"),Boolean)
            End Get
            Set
                Me("_display_filtered_activity_images") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property ShowMostRecentSetting() As Boolean
            Get
                Return CType(Me("ShowMostRecentSetting"),Boolean)
            End Get
            Set
                Me("ShowMostRecentSetting") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property HideAutoExitedActivities() As Boolean
            Get
                Return CType(Me("HideAutoExitedActivities"),Boolean)
            End Get
            Set
                Me("HideAutoExitedActivities") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property FormLocations() As String
            Get
                Return CType(Me("FormLocations"),String)
            End Get
            Set
                Me("FormLocations") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property MDIHostSize() As Global.System.Drawing.Size
            Get
                Return CType(Me("MDIHostSize"),Global.System.Drawing.Size)
            End Get
            Set
                Me("MDIHostSize") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>  _
        Public Property MDIHostLocation() As Global.System.Drawing.Point
            Get
                Return CType(Me("MDIHostLocation"),Global.System.Drawing.Point)
            End Get
            Set
                Me("MDIHostLocation") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property MDIHostWindowState() As Integer
            Get
                Return CType(Me("MDIHostWindowState"),Integer)
            End Get
            Set
                Me("MDIHostWindowState") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property _recent_muster_activity_max_records() As Integer
            Get
                Return CType(Me("_recent_muster_activity_max_records"),Integer)
            End Get
            Set
                Me("_recent_muster_activity_max_records") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5")>  _
        Public Property _recent_muster_activity_time_constant() As Integer
            Get
                Return CType(Me("_recent_muster_activity_time_constant"),Integer)
            End Get
            Set
                Me("_recent_muster_activity_time_constant") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("200")>  _
        Public Property _muster_filter_activity_max_records() As Integer
            Get
                Return CType(Me("_muster_filter_activity_max_records"),Integer)
            End Get
            Set
                Me("_muster_filter_activity_max_records") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property _display_muster_filtered_activity_images() As Boolean
            Get
                Return CType(Me("_display_muster_filtered_activity_images"),Boolean)
            End Get
            Set
                Me("_display_muster_filtered_activity_images") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property _display_recent_muster_activity_images() As Boolean
            Get
                Return CType(Me("_display_recent_muster_activity_images"),Boolean)
            End Get
            Set
                Me("_display_recent_muster_activity_images") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property LastSelectedVideo() As String
            Get
                Return CType(Me("LastSelectedVideo"),String)
            End Get
            Set
                Me("LastSelectedVideo") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property PrintBadgeOnEnroll() As Boolean
            Get
                Return CType(Me("PrintBadgeOnEnroll"),Boolean)
            End Get
            Set
                Me("PrintBadgeOnEnroll") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property SerializedPrinterSettings() As String
            Get
                Return CType(Me("SerializedPrinterSettings"),String)
            End Get
            Set
                Me("SerializedPrinterSettings") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property LastCompanyAdded() As Integer
            Get
                Return CType(Me("LastCompanyAdded"),Integer)
            End Get
            Set
                Me("LastCompanyAdded") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property LastAccessGroupAdded() As Integer
            Get
                Return CType(Me("LastAccessGroupAdded"),Integer)
            End Get
            Set
                Me("LastAccessGroupAdded") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property LastRoleAdded() As Integer
            Get
                Return CType(Me("LastRoleAdded"),Integer)
            End Get
            Set
                Me("LastRoleAdded") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property FirstTimeRunning() As Boolean
            Get
                Return CType(Me("FirstTimeRunning"),Boolean)
            End Get
            Set
                Me("FirstTimeRunning") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property MusterSiteID() As Integer
            Get
                Return CType(Me("MusterSiteID"),Integer)
            End Get
            Set
                Me("MusterSiteID") = value
            End Set
        End Property
        
        <Global.System.Configuration.ApplicationScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("5000")>  _
        Public ReadOnly Property LoginTimerCheck() As Integer
            Get
                Return CType(Me("LoginTimerCheck"),Integer)
            End Get
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property MusterZoneID() As Integer
            Get
                Return CType(Me("MusterZoneID"),Integer)
            End Get
            Set
                Me("MusterZoneID") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property CameraToUse() As String
            Get
                Return CType(Me("CameraToUse"),String)
            End Get
            Set
                Me("CameraToUse") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property CameraSettingsToUse() As Integer
            Get
                Return CType(Me("CameraSettingsToUse"),Integer)
            End Get
            Set
                Me("CameraSettingsToUse") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("""""")>  _
        Public Property Setting() As String
            Get
                Return CType(Me("Setting"),String)
            End Get
            Set
                Me("Setting") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("-1")>  _
        Public Property LastZoneAdded() As Integer
            Get
                Return CType(Me("LastZoneAdded"),Integer)
            End Get
            Set
                Me("LastZoneAdded") = value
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
        Friend ReadOnly Property Settings() As Global.XPressEntryClient.My.MySettings
            Get
                Return Global.XPressEntryClient.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
