Option Strict On
Option Explicit On

Namespace My

    ' Impostazioni utente del gioco: set di immagini, animazione e record (vedi Settings.settings).
    <Global.System.Runtime.CompilerServices.CompilerGeneratedAttribute()>
    Partial Friend NotInheritable Class MySettings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As MySettings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New MySettings()), MySettings)

        Public Shared ReadOnly Property [Default]() As MySettings
            Get
                Return defaultInstance
            End Get
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("2")>
        Public Property Immagini_Set() As Short
            Get
                Return CType(Me("Immagini_Set"), Short)
            End Get
            Set
                Me("Immagini_Set") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("True")>
        Public Property Animazione_1() As Boolean
            Get
                Return CType(Me("Animazione_1"), Boolean)
            End Get
            Set
                Me("Animazione_1") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Animazione_2() As Boolean
            Get
                Return CType(Me("Animazione_2"), Boolean)
            End Get
            Set
                Me("Animazione_2") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("False")>
        Public Property Animazione_3() As Boolean
            Get
                Return CType(Me("Animazione_3"), Boolean)
            End Get
            Set
                Me("Animazione_3") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Record() As Integer
            Get
                Return CType(Me("Record"), Integer)
            End Get
            Set
                Me("Record") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Mosse_Rec() As Integer
            Get
                Return CType(Me("Mosse_Rec"), Integer)
            End Get
            Set
                Me("Mosse_Rec") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("")>
        Public Property Nome() As String
            Get
                Return CType(Me("Nome"), String)
            End Get
            Set
                Me("Nome") = Value
            End Set
        End Property

        <Global.System.Configuration.UserScopedSettingAttribute(),
         Global.System.Configuration.DefaultSettingValueAttribute("0")>
        Public Property Max_Valore() As Integer
            Get
                Return CType(Me("Max_Valore"), Integer)
            End Get
            Set
                Me("Max_Valore") = Value
            End Set
        End Property
    End Class
End Namespace

Namespace My

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        <Global.System.ComponentModel.Design.HelpKeywordAttribute("My.Settings")>
        Friend ReadOnly Property Settings() As Global._2048_the_game.My.MySettings
            Get
                Return Global._2048_the_game.My.MySettings.Default
            End Get
        End Property
    End Module
End Namespace
