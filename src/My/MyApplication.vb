Namespace My

    Partial Friend Class MyApplication

        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = Global.PT1801_Info.MainUI
        End Sub

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        Friend ReadOnly Property Settings() As Global.PT1801_Info.My.MySettings
            Get
                Return Global.PT1801_Info.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
