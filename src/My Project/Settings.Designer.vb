Namespace My

    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute(),
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        <Global.System.Diagnostics.DebuggerNonUserCodeAttribute(), Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>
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

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("4")>
        Public Property zone() As Integer
            Get
                Return CType(Me("zone"), Integer)
            End Get
            Set
                Me("zone") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("4")>
        Public Property zoom() As Integer
            Get
                Return CType(Me("zoom"), Integer)
            End Get
            Set
                Me("zoom") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property memX() As Integer
            Get
                Return CType(Me("memX"), Integer)
            End Get
            Set
                Me("memX") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property memIsprite() As Integer
            Get
                Return CType(Me("memIsprite"), Integer)
            End Get
            Set
                Me("memIsprite") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property memFlagsOffset() As Integer
            Get
                Return CType(Me("memFlagsOffset"), Integer)
            End Get
            Set
                Me("memFlagsOffset") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property memMapXoffset() As Integer
            Get
                Return CType(Me("memMapXoffset"), Integer)
            End Get
            Set
                Me("memMapXoffset") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property memMapYoffset() As Integer
            Get
                Return CType(Me("memMapYoffset"), Integer)
            End Get
            Set
                Me("memMapYoffset") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property TopMost() As Boolean
            Get
                Return CType(Me("TopMost"), Boolean)
            End Get
            Set
                Me("TopMost") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Titlebar() As Boolean
            Get
                Return CType(Me("Titlebar"), Boolean)
            End Get
            Set
                Me("Titlebar") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property ExtHellAll() As Boolean
            Get
                Return CType(Me("ExtHellAll"), Boolean)
            End Get
            Set
                Me("ExtHellAll") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property rotate90() As Boolean
            Get
                Return CType(Me("rotate90"), Boolean)
            End Get
            Set
                Me("rotate90") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property SwapXY() As Boolean
            Get
                Return CType(Me("SwapXY"), Boolean)
            End Get
            Set
                Me("SwapXY") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("1")>
        Public Property opacity() As Double
            Get
                Return CType(Me("opacity"), Double)
            End Get
            Set
                Me("opacity") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0, 0")>
        Public Property Location() As Global.System.Drawing.Point
            Get
                Return CType(Me("Location"), Global.System.Drawing.Point)
            End Get
            Set
                Me("Location") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),
     Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global.PentaChrome.My.MySettings
            Get
                Return Global.PentaChrome.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
