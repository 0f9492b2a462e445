' Holds the application's user-scoped settings in one shared, synchronized object. Each property
' reads and writes its value through the ApplicationSettingsBase indexer, using its own name as
' the key. The Default property hands out that object. On its first read, Default also registers a
' Shutdown handler, once only, that saves the settings when SaveMySettingsOnExit is set. The
' My.Settings module property returns Default, so normal use always goes through that registration
' path.
Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "10.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        ''' <summary>
        ''' Synchronized wraps the instance so indexer reads and writes are thread-safe. Default and
        ''' My.Settings both return this single wrapped object, so every caller shares the same
        ''' values.
        ''' </summary>
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "My.Settings 自動保存機能"
#If _MyType = "WindowsForms" Then
    ''' <summary>
    ''' Shared flag that makes the Shutdown handler be added at most once for the whole process, no
    ''' matter how many times Default is read.
    ''' </summary>
    Private Shared addedHandler As Boolean

    ''' <summary>
    ''' Lock target used only to serialize the handler registration in Default.
    ''' </summary>
    Private Shared addedHandlerLockObject As New Object

    <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)> _
    Private Shared Sub AutoSaveSettings(ByVal sender As Global.System.Object, ByVal e As Global.System.EventArgs)
        ' Values set through the setters stay in memory until Save runs, so with
        ' SaveMySettingsOnExit off this handler persists nothing at shutdown.
        If My.Application.SaveMySettingsOnExit Then
            My.Settings.Save()
        End If
    End Sub
#End If
#End Region
        
        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                
#If _MyType = "WindowsForms" Then
               ' Double-checked locking: the outer test avoids taking the lock on every read after
               ' the first. The inner test stops two threads that both passed the outer test from
               ' adding the handler twice, which would run Save twice at shutdown.
               If Not addedHandler Then
                    SyncLock addedHandlerLockObject
                        If Not addedHandler Then
                            AddHandler My.Application.Shutdown, AddressOf AutoSaveSettings
                            addedHandler = True
                        End If
                    End SyncLock
                End If
#End If
                ' Returned whether or not the handler was just added; registration is a side
                ' effect of the first read.
                Return defaultInstance
            End Get
        End Property
        
        ''' <summary>
        ''' With no stored user value, the "True" default text is converted to a Boolean, so a fresh
        ''' install reads clipcopy as True.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property clipcopy() As Boolean
            Get
                ' The indexer returns Object, and CType unboxes it to Boolean. The key must match
                ' a defined setting name, or the indexer throws SettingsPropertyNotFoundException.
                Return CType(Me("clipcopy"),Boolean)
            End Get
            Set
                ' Changes only the in-memory value; it reaches the user config file only when Save
                ' is called, for example by AutoSaveSettings.
                Me("clipcopy") = value
            End Set
        End Property
        
        ''' <summary>
        ''' Defaults to an empty string, so readers get "" rather than Nothing when no value is
        ''' stored.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property deletepass() As String
            Get
                Return CType(Me("deletepass"),String)
            End Get
            Set
                Me("deletepass") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property localsave() As Boolean
            Get
                Return CType(Me("localsave"),Boolean)
            End Get
            Set
                Me("localsave") = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean setting whose default is True, like clipcopy and localsave.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property upflag() As Boolean
            Get
                Return CType(Me("upflag"),Boolean)
            End Get
            Set
                Me("upflag") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property savedir() As String
            Get
                Return CType(Me("savedir"),String)
            End Get
            Set
                Me("savedir") = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer setting defaulting to 0, stored beside the string setting Shorcatkey_name.
        ''' Activecapkey and Hanicapkey follow the same integer-plus-name pattern.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Shortcatkey() As Integer
            Get
                Return CType(Me("Shortcatkey"),Integer)
            End Get
            Set
                Me("Shortcatkey") = value
            End Set
        End Property
        
        ''' <summary>
        ''' The key spelling differs from Shortcatkey. Values are stored under exactly this name, so
        ''' renaming the property or key stops previously saved values from being read.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Shorcatkey_name() As String
            Get
                Return CType(Me("Shorcatkey_name"),String)
            End Get
            Set
                Me("Shorcatkey_name") = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer setting defaulting to 0, paired with Activecapkey_name below.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Activecapkey() As Integer
            Get
                Return CType(Me("Activecapkey"),Integer)
            End Get
            Set
                Me("Activecapkey") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Activecapkey_name() As String
            Get
                Return CType(Me("Activecapkey_name"),String)
            End Get
            Set
                Me("Activecapkey_name") = value
            End Set
        End Property
        
        ''' <summary>
        ''' Integer setting defaulting to 0, paired with Hanicapkey_name below.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Hanicapkey() As Integer
            Get
                Return CType(Me("Hanicapkey"),Integer)
            End Get
            Set
                Me("Hanicapkey") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property Hanicapkey_name() As String
            Get
                Return CType(Me("Hanicapkey_name"),String)
            End Get
            Set
                Me("Hanicapkey_name") = value
            End Set
        End Property
        
        ''' <summary>
        ''' String setting defaulting to empty, read and written through the indexer like the
        ''' others.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property captingkey() As String
            Get
                Return CType(Me("captingkey"),String)
            End Get
            Set
                Me("captingkey") = value
            End Set
        End Property
        
        ''' <summary>
        ''' Defaults to False. The stored key is this exact spelling, so renaming it loses values
        ''' saved under the old name.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property oepnbrowser() As Boolean
            Get
                Return CType(Me("oepnbrowser"),Boolean)
            End Get
            Set
                Me("oepnbrowser") = value
            End Set
        End Property
        
        ''' <summary>
        ''' Boolean setting with a False default, like oepnbrowser.
        ''' </summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property hanimode_open() As Boolean
            Get
                Return CType(Me("hanimode_open"),Boolean)
            End Get
            Set
                Me("hanimode_open") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    ''' <summary>
    ''' HideModuleName lets callers write My.Settings instead of naming MySettingsProperty.
    ''' </summary>
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As My.MySettings
            Get
                ' Going through Default rather than the shared field directly means the first use
                ' of My.Settings also registers the save-on-shutdown handler.
                Return My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
