Namespace My
    
    <Global.System.CodeDom.Compiler.GeneratedCodeAttribute("Microsoft.VisualStudio.Editors.SettingsDesigner.SettingsSingleFileGenerator", "9.0.0.0"),  _
     Global.System.ComponentModel.EditorBrowsableAttribute(Global.System.ComponentModel.EditorBrowsableState.Advanced)>  _
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase
        
        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()),MySettings)
        
#Region "Fonction de sauvegarde de My.Settings automatique"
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
        Public Property FichierCONF() As String
            Get
                Return CType(Me("FichierCONF"),String)
            End Get
            Set
                Me("FichierCONF") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property b_hide_icones_avant() As Boolean
            Get
                Return CType(Me("b_hide_icones_avant"),Boolean)
            End Get
            Set
                Me("b_hide_icones_avant") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property b_anim_icone() As Boolean
            Get
                Return CType(Me("b_anim_icone"),Boolean)
            End Get
            Set
                Me("b_anim_icone") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("")>  _
        Public Property langue() As String
            Get
                Return CType(Me("langue"),String)
            End Get
            Set
                Me("langue") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property b_AutoStart() As Boolean
            Get
                Return CType(Me("b_AutoStart"),Boolean)
            End Get
            Set
                Me("b_AutoStart") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property b_Mode_Auto() As Boolean
            Get
                Return CType(Me("b_Mode_Auto"),Boolean)
            End Get
            Set
                Me("b_Mode_Auto") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property b_Mode_Manuel() As Boolean
            Get
                Return CType(Me("b_Mode_Manuel"),Boolean)
            End Get
            Set
                Me("b_Mode_Manuel") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property b_action_icones_Auto() As Boolean
            Get
                Return CType(Me("b_action_icones_Auto"),Boolean)
            End Get
            Set
                Me("b_action_icones_Auto") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property Choix_Position_Mouse_XY() As Integer
            Get
                Return CType(Me("Choix_Position_Mouse_XY"),Integer)
            End Get
            Set
                Me("Choix_Position_Mouse_XY") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property b_action_windows() As Boolean
            Get
                Return CType(Me("b_action_windows"),Boolean)
            End Get
            Set
                Me("b_action_windows") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property b_jouer_beep() As Boolean
            Get
                Return CType(Me("b_jouer_beep"),Boolean)
            End Get
            Set
                Me("b_jouer_beep") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property b_action_session() As Boolean
            Get
                Return CType(Me("b_action_session"),Boolean)
            End Get
            Set
                Me("b_action_session") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property b_action_ecran_auto() As Boolean
            Get
                Return CType(Me("b_action_ecran_auto"),Boolean)
            End Get
            Set
                Me("b_action_ecran_auto") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property b_action_ecran_prog() As Boolean
            Get
                Return CType(Me("b_action_ecran_prog"),Boolean)
            End Get
            Set
                Me("b_action_ecran_prog") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("00")>  _
        Public Property choix_Screen_HH() As String
            Get
                Return CType(Me("choix_Screen_HH"),String)
            End Get
            Set
                Me("choix_Screen_HH") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("00")>  _
        Public Property choix_Screen_MM() As String
            Get
                Return CType(Me("choix_Screen_MM"),String)
            End Get
            Set
                Me("choix_Screen_MM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property b_action_power_prog() As Boolean
            Get
                Return CType(Me("b_action_power_prog"),Boolean)
            End Get
            Set
                Me("b_action_power_prog") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("00")>  _
        Public Property choix_Power_HH() As String
            Get
                Return CType(Me("choix_Power_HH"),String)
            End Get
            Set
                Me("choix_Power_HH") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("00")>  _
        Public Property choix_Power_MM() As String
            Get
                Return CType(Me("choix_Power_MM"),String)
            End Get
            Set
                Me("choix_Power_MM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("1")>  _
        Public Property choix_Change_HHMM() As Integer
            Get
                Return CType(Me("choix_Change_HHMM"),Integer)
            End Get
            Set
                Me("choix_Change_HHMM") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("0")>  _
        Public Property T_inactif() As Integer
            Get
                Return CType(Me("T_inactif"),Integer)
            End Get
            Set
                Me("T_inactif") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("True")>  _
        Public Property b_Empty_RecycleBin() As Boolean
            Get
                Return CType(Me("b_Empty_RecycleBin"),Boolean)
            End Get
            Set
                Me("b_Empty_RecycleBin") = value
            End Set
        End Property
        
        <Global.System.Configuration.UserScopedSettingAttribute(),  _
         Global.System.Diagnostics.DebuggerNonUserCodeAttribute(),  _
         Global.System.Configuration.DefaultSettingValueAttribute("False")>  _
        Public Property b_Standby_Mode() As Boolean
            Get
                Return CType(Me("b_Standby_Mode"),Boolean)
            End Get
            Set
                Me("b_Standby_Mode") = value
            End Set
        End Property
    End Class
End Namespace

Namespace My
    
    <Global.Microsoft.VisualBasic.HideModuleNameAttribute(),  _
     Global.System.Diagnostics.DebuggerNonUserCodeAttribute()>  _
    Friend Module MySettingsProperty
        
        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>  _
        Friend ReadOnly Property Settings() As Global.ZapIcones.My.MySettings
            Get
                Return Global.ZapIcones.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
