' The File menu's commands against the device stand-in, with its dialogs answered.
Public Class FileMenuTests
    Inherits MainWindowTest

    ''' <summary>
    ''' UI.MenuItem looks only in the first top-level menu and needs exactly one entry with this
    ''' text, so a renamed or repeated entry fails the lookup.
    ''' </summary>
    Private Sub Menu(text As String)
        UI.MenuItem(Main, text).PerformClick()
    End Sub

    Private ReadOnly Property ConfigFile As String
        Get
            ' Inside the test's own Folder, which Dispose deletes.
            Return IO.Path.Combine(Folder, "PT1801_CFG.xml")
        End Get
    End Property

    <Fact>
    Public Sub SaveSettingsWritesTheTableToTheChosenFile()
        Connect()
        Row(1).Description = "Saved"
        ' Armed before the click: PerformClick does not return while the modal file dialog is
        ' open, and the answer's timer ticks in that dialog's message loop.
        UI.Answer(Sub(box) UI.ChooseFile(box, ConfigFile))
        Menu("Save Settings")
        Dim saved As New Schedules
        saved.ReadXml(ConfigFile)
        ' Connect left 30 rows; Rows(1) is the second row, the one edited above.
        Assert.Equal(30, saved.ScheduleTable.Count)
        Assert.Equal("Saved", CType(saved.ScheduleTable.Rows(1), Schedules.ScheduleTableRow).Description)
    End Sub

    <Fact>
    Public Sub RestoreSettingsConvertsAndUploadsEveryScheduleAndLogsBadChannels()
        Connect()
        Dim file As New Schedules
        For Each fields As Object() In {
                New Object() {1, "M.WEST", "ON", "06:30:00", "-", "Mon,Fri,"},
                New Object() {2, "x", "OFF", "01:02:03", "05\06\26", ""},
                New Object() {3, "4", "PULSE", "12:00:00", "-", ""},
                New Object() {4, "5", "BOGUS", "00:00:01", "-", "Sun"}}
            ' Adds the description as a seventh value; the uploads below expect M.WEST as channel
            ' 9, ON, OFF and PULSE as states 1, 2 and 3, an unknown state as 0 and "Mon,Fri," as
            ' days 1000100, Monday first.
            file.ScheduleTable.Rows.Add(fields.Concat({"note"}).ToArray())
        Next
        file.ScheduleTable.WriteXml(ConfigFile)
        UI.Answer(Sub(box) UI.ChooseFile(box, ConfigFile))
        Menu("Restore Settings")

        Assert.Equal("Stored slot 1: channel 9 state 1 time 06:30:00 date 00/00/00 days 1000100", Stored(1))
        Assert.Equal("Stored slot 2: channel 1 state 2 time 01:02:03 date 05/06/26 days 0000000", Stored(2))
        Assert.Equal("Stored slot 3: channel 4 state 3 time 12:00:00 date 00/00/00 days 0000000", Stored(3))
        Assert.Equal("Stored slot 4: channel 5 state 0 time 00:00:01 date 00/00/00 days 0000001", Stored(4))
        ' The unreadable channel "x" still goes out, as channel 1, but must also leave a line in
        ' the error log.
        Assert.NotEmpty(Control(Of TextBox)("ER_LOGS").Text)
        Assert.Equal(4, Control(Of DevComponents.DotNetBar.Controls.ProgressBarX)("ProgressBarX2").Value)
        Assert.Equal(1, Tab)
    End Sub

    <Fact>
    Public Sub ScheduleReportShowsTheTableInTheEmbeddedReport()
        Connect()
        Dim columns As String() = Nothing, rows As Integer
        UI.Answer(Sub(box)
                      Dim viewer = box.Controls.OfType(Of Microsoft.Reporting.WinForms.ReportViewer)().Single()
                      Dim grid = viewer.Controls.OfType(Of DataGridView)().Single()
                      columns = grid.Columns.Cast(Of DataGridViewColumn)().Select(Function(c) c.DataPropertyName).ToArray()
                      rows = grid.Rows.Count
                      ' Closing the viewer lets the menu click return, so the grid's columns and
                      ' rows are captured before the close.
                      box.Close()
                  End Sub)
        Menu("Schedule Report")
        Assert.Equal({"SchNo", "Channel", "State", "Time", "Date", "DOWS", "Description"}, columns)
        Assert.Equal(30, rows)
    End Sub

    <Fact>
    Public Sub RestoreFactoryAnsweredNoLeavesTheDevice()
        Connect()
        UI.Answer(Sub(box) UI.Press(box, "No"))
        Menu("Restore Factory")
        ' Connect only reads, so any Stored line here would come from a reset.
        Assert.DoesNotContain(Device.Lines(), Function(l) l.StartsWith("Stored"))
        Assert.Equal(1, Tab)
    End Sub

    <Fact>
    Public Sub RestoreFactorySkipsAllSlotsAndDownloadsAgain()
        Connect()
        ' Plants a non-empty slot 2 so the reset has something to clear; this upload prints the
        ' first Stored line, which the check below skips.
        Main.Set_Device_Info_PT1801(New AMP_IP.PT1801_SCHEDULE With {.SCHEDULE = 2, .CHANNEL = 3, .STATE = 1, .HOUR = 1, .DayOfWeek = New Boolean(6) {}})
        UI.Answer(Sub(box) UI.Press(box, "Yes"))
        Menu("Restore Factory")
        Assert.True(UI.Pump(Function() Table.Count = 30 AndAlso Not CBool(UI.Field(Main, "isLoading"))))
        ' After that line only every second Stored line is compared, and those must be slots 1 to
        ' 255 in order, each zeroed.
        Assert.Equal(Enumerable.Range(1, 255).Select(Function(n) "Stored slot " & n & ": channel 0 state 0 time 00:00:00 date 00/00/00 days 0000000"),
                     Device.Lines().Where(Function(l) l.StartsWith("Stored")).Skip(1).Where(Function(l, i) i Mod 2 = 0))
        ' Row(1) is slot 2 after the re-download; its channel 0 and state 0 show as "0" and SKIP.
        Assert.Equal({"0", "SKIP"}, {Row(1).Channel, Row(1).State})
    End Sub

    <Fact>
    Public Sub RestoreFactoryWithTheLineGoneAbortsToTheConnectionTab()
        Connect()
        ' Disposing the window's own serial line makes the reset's writes fail.
        CType(UI.Field(Main, "STE_SERIALPORT"), SerialInterface).Dispose()
        UI.Answer(Sub(box) UI.Press(box, "Yes"))
        Menu("Restore Factory")
        Assert.Contains("Error failed to reset configuration,Aborted", Control(Of TextBox)("ER_LOGS").Text)
        Assert.Equal(0, Tab)
    End Sub

    <Fact>
    Public Sub DisconnectReturnsToTheConnectionTabWithTheInfoCleared()
        Connect()
        Menu("Disconnect")
        Assert.Equal(0, Tab)
        Assert.All({"INFO_MODEL", "INFO_VERSION", "INFO_NAME", "INFO_ADDRESS"}, Sub(n) Assert.Equal("", Control(Of Label)(n).Text))
        Assert.True(Control(Of TableLayoutPanel)("LoaderPanel").Enabled)
    End Sub

End Class
