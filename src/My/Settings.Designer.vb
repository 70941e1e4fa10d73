Option Strict On
Option Explicit On

Namespace My

    ''' <summary>
    ''' My.Settings. The program keeps its own settings with SaveSetting and GetSetting, so this
    ''' class holds no properties of its own.
    ''' </summary>
    Partial Friend NotInheritable Class Settings
        Inherits Global.System.Configuration.ApplicationSettingsBase

        Private Shared defaultInstance As Settings = CType(Global.System.Configuration.ApplicationSettingsBase.Synchronized(New Settings()), Settings)

        Public Shared ReadOnly Property [Default]() As Settings
            Get
                Return defaultInstance
            End Get
        End Property
    End Class
End Namespace
