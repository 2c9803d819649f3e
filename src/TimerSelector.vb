Public Class TimerSelector
    Public Enum TFORMAT
        HOUR_12
        HOUR_24
    End Enum
    Property SelectedDateTime() As TimeSpan
        Get
            If C_Format = TFORMAT.HOUR_12 Then
                ' AMPM_SW on means AM; PM adds 12, so 3 PM gives 15, 12 AM gives 0 and 12 PM 12.
                Return New TimeSpan(IIf(AMPM_SW.Value, HOUR.Value Mod 12, 12 + HOUR.Value Mod 12), MINUTE.Value, SECONDS.Value)
            Else
                Return New TimeSpan(HOUR.Value, MINUTE.Value, SECONDS.Value)
            End If
        End Get
        Set(value As TimeSpan)
            If C_Format = TFORMAT.HOUR_12 Then
                ' Hours from 12 on are PM, so 17 shows as 5 PM; hours 0 and 12 show as 12.
                HOUR.Value = (value.Hours + 11) Mod 12 + 1
                If (value.Hours >= 12) Then
                    AMPM_SW.Value = False
                Else
                    AMPM_SW.Value = True
                End If
                MINUTE.Value = value.Minutes
                SECONDS.Value = value.Seconds
            Else
                AMPM_SW.Visible = False
                HOUR.Value = value.Hours
                MINUTE.Value = value.Minutes
                SECONDS.Value = value.Seconds
            End If
        End Set
    End Property
    ''' <summary>
    ''' Starts at HOUR_12 to match the designer's HOUR range of 1 to 12.
    ''' </summary>
    Private C_Format As TFORMAT = TFORMAT.HOUR_12

    Private Sub IntegerInput2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles HOUR.ValueChanged, MINUTE.ValueChanged
    End Sub
    Private Sub SwitchButton1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SwitchButton1.ValueChanged
        Dim lTime As TimeSpan
        ' The time is read in the old format before C_Format changes, and set again in the new one
        ' once HOUR has its new range.
        lTime = SelectedDateTime
        If SwitchButton1.Value Then
            C_Format = TFORMAT.HOUR_24
            HOUR.MaxValue = 24
            HOUR.MinValue = 0
            SelectedDateTime = lTime
            AMPM_SW.Visible = False
        Else
            C_Format = TFORMAT.HOUR_12
            AMPM_SW.Visible = True
            HOUR.MaxValue = 12
            HOUR.MinValue = 1
            SelectedDateTime = lTime
        End If
    End Sub

    Private Sub LabelX3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelX3.Click

    End Sub

    Private Sub TimerSelector_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Switches to 24-hour first, so HOUR accepts 0 to 24 before the current hour is assigned
        ' below.
        SwitchButton1.Value = True
        SelectedDateTime = Now.TimeOfDay
    End Sub
End Class
