' The start, Connect, Download, Timeout and Refresh jobs against the device stand-in.
Public Class ConnectionTests
    Inherits JobTest

    <Fact>
    Public Sub StartShowsTheVersionedTitleAndTheTimeOfDay()
        Assert.Matches(" Version \d+\.\d+\.\d+", Main.Text)
        Dim shown As TimeSpan = Control(Of TimerSelector)("TimeSelector_C").SelectedDateTime
        Assert.InRange((Now.TimeOfDay - shown).TotalSeconds, -1, 60)
        Assert.Equal(0, Tab)
    End Sub

    <Fact>
    Public Sub ConnectFindsTheTimerAndDownloadsItsPages()
        Connect()
        Assert.Contains("[Success] Found Program Timer PT1801 at /dev/ttyUSB0", Control(Of TextBox)("WLOG").Text)
        Assert.Equal({"PT1801", "01.02", "TIMER 01", "1"}, {"INFO_MODEL", "INFO_VERSION", "INFO_NAME", "INFO_ADDRESS"}.Select(Function(n) Control(Of Label)(n).Text))
        Dim last As Schedules.ScheduleTableRow = Row(29)
        Assert.Equal({"30", "0", "SKIP", "00:00:00", "-", ""}, {last.SchNo.ToString(), last.Channel, last.State, last.Time, last._Date, last.DOWS})
        Assert.Equal({"Info read of page 1", "Info read of page 1", "Info read of page 2", "Info read of page 3"}, Device.Lines().Skip(1))
        Assert.True(Main.MainMenuStrip.Visible)
    End Sub

    <Fact>
    Public Sub ADeviceThatStopsAnsweringMidDownloadTimesOut()
        Control(Of DevComponents.Editors.IntegerInput)("PageEnd").Value = 25
        Dim stopper As Task = Task.Run(Sub()
                                           Do Until Device.Lines().Contains("Info read of page 3")
                                               Threading.Thread.Sleep(5)
                                           Loop
                                           Device.Stop()
                                       End Sub)
        Control(Of Button)("Connect_BTN").PerformClick()
        Assert.True(UI.Pump(Function() Control(Of TextBox)("WLOG").Text.Contains("Timed out..")))
        stopper.Wait()
        Assert.Equal("Error : Device disconnected", Control(Of DevComponents.DotNetBar.Controls.WarningBox)("WarningBox1").Text)
        Assert.Equal(0, Table.Count)
        Assert.True(Control(Of TableLayoutPanel)("LoaderPanel").Enabled)
    End Sub

    <Fact>
    Public Sub RefreshDownloadsAgainAndKeepsDescriptions()
        Connect()
        Row(4).Description = "School bell"
        Control(Of Button)("Button3").PerformClick()
        Assert.True(UI.Pump(Function() Table.Count = 30 AndAlso Not CBool(UI.Field(Main, "isLoading"))))
        Assert.Equal("School bell", Row(4).Description)
        Assert.Equal(7, Device.Lines().Count(Function(l) l.StartsWith("Info read")))
    End Sub

End Class
