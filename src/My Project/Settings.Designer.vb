Namespace My
    ''' <summary>
    ''' The user settings that Form1 reads at its start and "Parameter sichern" writes. They are
    ''' saved when the application shuts down (SaveMySettingsOnExit).
    ''' </summary>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

#Region "My.Settings Auto-Save Functionality"
#If _MyType = "WindowsForms" Then
        Private Shared addedHandler As Boolean

        Private Shared addedHandlerLockObject As New Object

        Private Shared Sub AutoSaveSettings(sender As Global.System.Object, e As Global.System.EventArgs)
            If My.Application.SaveMySettingsOnExit Then
                My.Settings.Save()
            End If
        End Sub
#End If
#End Region

        ''' <summary>
        ''' Mono writes a setting that still holds its default as an empty value, and the next start
        ''' would read "" for it. Setting each value to itself makes it written as it is.
        ''' </summary>
        Private Sub MySettings_SettingsSaving(sender As Object, e As Global.System.ComponentModel.CancelEventArgs) Handles Me.SettingsSaving
            For Each value As Global.System.Configuration.SettingsPropertyValue In PropertyValues
                value.PropertyValue = value.PropertyValue
            Next
        End Sub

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
         Global.System.Configuration.DefaultSettingValueAttribute("0001")>
        Public Property FormNr() As String
            Get
                Return CType(Me("FormNr"), String)
            End Get
            Set
                Me("FormNr") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Barcodetype() As Integer
            Get
                Return CType(Me("Barcodetype"), Integer)
            End Get
            Set
                Me("Barcodetype") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("Arial")>
        Public Property Fontname() As String
            Get
                Return CType(Me("Fontname"), String)
            End Get
            Set
                Me("Fontname") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("8")>
        Public Property Fontsize() As String
            Get
                Return CType(Me("Fontsize"), String)
            End Get
            Set
                Me("Fontsize") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("20")>
        Public Property BCTOP() As String
            Get
                Return CType(Me("BCTOP"), String)
            End Get
            Set
                Me("BCTOP") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("380")>
        Public Property BCLeft() As String
            Get
                Return CType(Me("BCLeft"), String)
            End Get
            Set
                Me("BCLeft") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("170")>
        Public Property BCWidth() As String
            Get
                Return CType(Me("BCWidth"), String)
            End Get
            Set
                Me("BCWidth") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("57")>
        Public Property BCHeigh() As String
            Get
                Return CType(Me("BCHeigh"), String)
            End Get
            Set
                Me("BCHeigh") = value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2")>
        Public Property BCKante() As String
            Get
                Return CType(Me("BCKante"), String)
            End Get
            Set
                Me("BCKante") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty
        Friend ReadOnly Property Settings() As Global.Datamatrix_Test.My.MySettings
            Get
                Return Global.Datamatrix_Test.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
