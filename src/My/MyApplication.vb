Namespace My

    Partial Friend Class MyApplication

        ''' <summary>
        ''' Runs before the application framework shows the main form, so the form assigned here
        ''' becomes the startup form; any other argument list, or none, opens MainUI.
        ''' </summary>
        Protected Overrides Sub OnCreateMainForm()
            ' "tester" as the one argument opens the Tester screen instead.
            If Me.CommandLineArgs.Count = 1 AndAlso Me.CommandLineArgs(0) = "tester" Then
                Me.MainForm = Global.PT1801_Info.Tester
            Else
                Me.MainForm = Global.PT1801_Info.MainUI
            End If
        End Sub

    End Class

    <Global.Microsoft.VisualBasic.HideModuleNameAttribute()>
    Friend Module MySettingsProperty

        ''' <summary>
        ''' Reached as My.Settings because the module name is hidden; it returns the single shared
        ''' Default instance.
        ''' </summary>
        Friend ReadOnly Property Settings() As Global.PT1801_Info.My.MySettings
            Get
                Return Global.PT1801_Info.My.MySettings.Default
            End Get
        End Property

    End Module

End Namespace
