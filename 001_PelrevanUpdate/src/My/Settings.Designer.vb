Option Strict On
Option Explicit On


Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "16.10.0.0"),  _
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
        Public Property ename() As String
            Get
                Return CType(Me("ename"),String)
            End Get
            Set
                Me("ename") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property token() As String
            Get
                Return CType(Me("token"),String)
            End Get
            Set
                Me("token") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property lastUpdateDate() As Date
            Get
                Return CType(Me("lastUpdateDate"),Date)
            End Get
            Set
                Me("lastUpdateDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property outDate() As Date
            Get
                Return CType(Me("outDate"),Date)
            End Get
            Set
                Me("outDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property authorizationDate() As Date
            Get
                Return CType(Me("authorizationDate"),Date)
            End Get
            Set
                Me("authorizationDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property authorizeStatus() As String
            Get
                Return CType(Me("authorizeStatus"),String)
            End Get
            Set
                Me("authorizeStatus") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
        Public Property lastCheckDate() As Date
            Get
                Return CType(Me("lastCheckDate"),Date)
            End Get
            Set
                Me("lastCheckDate") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("北京总部,上海分所,湖南分所,安徽分所,深圳分所,成都分所,云南分所,西安分所,沈阳分所,新疆分所,重庆" & _ 
            "分所,山东分所,武汉分所,江苏分所,广州分所,株洲" & ChrW(&H200B) & "分所,天津分所,郑州分所,江西分所,浙江分所,上海自贸试验区分所,福建分所,共青城分所,广西分所,贵州分所,河北雄安分所,海南分所")>  _
        Public Property eldevex() As String
            Get
                Return CType(Me("eldevex"),String)
            End Get
            Set
                Me("eldevex") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("成都分所")>  _
        Public Property 天衡CPA() As String
            Get
                Return CType(Me("天衡CPA"),String)
            End Get
            Set
                Me("天衡CPA") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("eldevex,天衡CPA")>  _
        Public Property Companylist() As String
            Get
                Return CType(Me("Companylist"),String)
            End Get
            Set
                Me("Companylist") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property RealMacID() As String
            Get
                Return CType(Me("RealMacID"),String)
            End Get
            Set
                Me("RealMacID") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Checknums() As Integer
            Get
                Return CType(Me("Checknums"),Integer)
            End Get
            Set
                Me("Checknums") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property ChannelCode7() As String
            Get
                Return CType(Me("ChannelCode7"),String)
            End Get
            Set
                Me("ChannelCode7") = value
            End Set
        End Property
        
        '''<summary>The registration server (UpdateJsonClient, ApiClient).</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("http://update.example/api/update")>  _
        Public Property UpdateApiUrl() As String
            Get
                Return CType(Me("UpdateApiUrl"),String)
            End Get
            Set
                Me("UpdateApiUrl") = value
            End Set
        End Property
        
        '''<summary>The time service MGetBeijingDate reads.</summary>
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("https://a.jd.com//ajax/queryServerData.html")>  _
        Public Property TimeApiUrl() As String
            Get
                Return CType(Me("TimeApiUrl"),String)
            End Get
            Set
                Me("TimeApiUrl") = value
            End Set
        End Property
        
        '''<summary>Two settings MCheckOutDate reads by names that are no identifiers: empty, like ChannelCode7.</summary>
        Public Sub New()
            For Each name As String In New String() {"Z0jtai0v8BAvfxSDZQSQYWA==", "XHcuai0w877uC7Ca+7DjX+Q="}
                Dim p As New Global.System.Configuration.SettingsProperty(Properties("ChannelCode7"))
                p.Name = name
                Properties.Add(p)
            Next
        End Sub
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.Pelrevan.Update.My.MySettings
            Get
                Return Global.Pelrevan.Update.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
