' Create Schedule, its frame, and the time selector, against the device stand-in.
Public Class ScheduleTests
    Inherits MainWindowTest

    ''' <summary>
    ''' Channel is set first because it decides the state list: channel index 8 offers only SKIP and
    ''' ON, index 0 four states, so a state index means something only after the channel.
    ''' </summary>
    Private Sub Choose(channel As Integer, state As Integer, type As Integer)
        Control(Of ComboBox)("ChannelNumber").SelectedIndex = channel
        Control(Of ComboBox)("ChannelState").SelectedIndex = state
        Control(Of ComboBox)("sched_type").SelectedIndex = type
    End Sub

    Private Sub Create()
        Control(Of Button)("ButtonX1").PerformClick()
    End Sub

    <Fact>
    Public Sub CreateOnDateSchedulePutsItOnTheDeviceAndInTheGrid()
        Connect()
        ' Slot 3, which is grid row 2 since rows count from 0.
        Control(Of DevComponents.Editors.IntegerInput)("ScheduleIndex").Value = 3
        ' Channel index 1 goes out as channel 2, state index 3 as PULSE (state 3), and type 0 is
        ' the on-date type.
        Choose(1, 3, 0)
        Control(Of DateTimePicker)("Start_date").Value = New Date(2026, 12, 24)
        Control(Of TimerSelector)("TimeSelector_C").SelectedDateTime = New TimeSpan(7, 8, 9)
        Control(Of TextBox)("schd_description").Text = "Carols"
        Create()

        Assert.Equal("Stored slot 3: channel 2 state 3 time 07:08:09 date 24/12/26 days 0000000", Stored(3))
        ' The grid keeps the four-digit year set here while the device gets 26; after the
        ' re-download below it reads 24\12\26.
        Assert.Equal({"2", "PULSE", "07:08:09", "24\12\2026", "Carols"}, {Row(2).Channel, Row(2).State, Row(2).Time, Row(2)._Date, Row(2).Description})
        Assert.Equal(4, Control(Of DevComponents.Editors.IntegerInput)("ScheduleIndex").Value)
        Assert.Contains("Schedule Updated", UI.Texts(Control(Of Panel)("Notification")))
        ' Desback.xml lands in the current directory, which the base class pointed at the test's
        ' Folder.
        Assert.Contains("Carols", IO.File.ReadAllText("Desback.xml"))
        ' Pumped rather than checked at once, so a highlight applied after Create returns still
        ' counts.
        Assert.True(UI.Pump(Function() Control(Of DataGridView)("DataGridView1").Rows(2).Cells(0).Style.BackColor = Drawing.Color.Khaki))

        ' Button3 starts a fresh download; the row then comes back from the device.
        Control(Of Button)("Button3").PerformClick()
        Assert.True(UI.Pump(Function() Table.Count = 30 AndAlso Not CBool(UI.Field(Main, "isLoading"))))
        Assert.Equal({"2", "PULSE", "07:08:09", "24\12\26", "Carols"}, {Row(2).Channel, Row(2).State, Row(2).Time, Row(2)._Date, Row(2).Description})
    End Sub

    <Fact>
    Public Sub CreateRecurringScheduleSendsTheCheckedDays()
        Connect()
        Choose(0, 1, 1)
        Dim days As CheckedListBox = Control(Of CheckedListBox)("seldays")
        ' The list starts on Sunday: items 0 and 3 are Sunday and Wednesday, sent Monday-first as
        ' days 0010001.
        days.SetItemChecked(0, True)
        days.SetItemChecked(3, True)
        Control(Of TimerSelector)("TimeSelector_C").SelectedDateTime = New TimeSpan(18, 0, 5)
        Create()

        Assert.Equal("Stored slot 1: channel 1 state 1 time 18:00:05 date 00/00/00 days 0010001", Stored(1))
        Assert.Equal({"Sun,Wed", "-"}, {Row(0).DOWS, Row(0)._Date})
    End Sub

    <Fact>
    Public Sub MWestOffersSkipAndOnAndSendsTheOneChosen()
        Connect()
        ' Channel index 8 is M.WEST, sent as channel 9; state index 0 is SKIP, sent as state 0.
        Choose(8, 0, 1)
        Assert.Equal({"SKIP", "ON"}, Control(Of ComboBox)("ChannelState").Items.Cast(Of String)())
        Create()
        Assert.StartsWith("Stored slot 1: channel 9 state 0 ", Stored(1))
        Assert.Equal({"M.WEST", "SKIP"}, {Row(0).Channel, Row(0).State})
        Control(Of ComboBox)("ChannelNumber").SelectedIndex = 0
        Assert.Equal(4, Control(Of ComboBox)("ChannelState").Items.Count)
    End Sub

    <Fact>
    Public Sub EachMissingChoiceIsAskedForAndNothingIsSent()
        Connect()
        Dim asked As New List(Of String)
        For Each missing As Integer In {0, 1, 2}
            Choose(0, 0, 0)
            ' All three are reset each pass and then one is cleared, so each warning is for one
            ' missing choice.
            Control(Of ComboBox)({"ChannelNumber", "ChannelState", "sched_type"}(missing)).SelectedIndex = -1
            ' Armed again each pass because each answer handles a single window.
            UI.Answer(Sub(box)
                          asked.Add(UI.Texts(box))
                          UI.Press(box, "OK")
                      End Sub)
            Create()
        Next
        Assert.Contains("Please Select Channel Number !", asked(0))
        Assert.Contains("Please Select Channel State !", asked(1))
        Assert.Contains("Please Select Schedule Type !", asked(2))
        Assert.Null(Stored(1))
    End Sub

    <Fact>
    Public Sub ScheduleTypeShowsTheDateOrTheDayList()
        Dim rows As TableLayoutRowStyleCollection = Control(Of TableLayoutPanel)("ScheduleCreator").RowStyles
        Control(Of ComboBox)("sched_type").SelectedIndex = 1
        ' The recurring type collapses row 5 (the date) and opens row 7 (the day list) to 115;
        ' type 0 reverses this.
        Assert.Equal({0F, 115.0F}, {rows(5).Height, rows(7).Height})
        Control(Of ComboBox)("sched_type").SelectedIndex = 0
        Assert.Equal({31.0F, 0F}, {rows(5).Height, rows(7).Height})
    End Sub

    <Fact>
    Public Sub ScheduleFrameCarriesTwoDigitYearDayFlagsAndChecksum()
        Connect()
        ' The year as a number and as text both reach the device as 31.
        For Each year As Object In {2031, "31"}
            Dim slot As New AMP_IP.PT1801_SCHEDULE With {.SCHEDULE = 7, .CHANNEL = 8, .STATE = 2, .HOUR = 23, .MIN = 59, .SEC = 58,
                .DAY = 31, .MONTH = 1, .YEAR = year, .DayOfWeek = {True, False, True, False, False, False, True}}
            Assert.True(Main.Set_Device_Info_PT1801(slot))
            ' Counting slot 7 lines waits for this pass's own upload: one after the first pass,
            ' two after the second.
            Assert.True(UI.Pump(Function() Device.Lines().Count(Function(l) l.StartsWith("Stored slot 7:")) = If(TypeOf year Is String, 2, 1)))
            ' The flags for Monday, Wednesday and Sunday, in Monday-first order, give 1010001.
            Assert.Equal("Stored slot 7: channel 8 state 2 time 23:59:58 date 31/01/31 days 1010001", Stored(7))
        Next
        Assert.DoesNotContain(Device.Lines(), Function(l) l.StartsWith("Dropped"))
    End Sub

    <Fact>
    Public Sub DayNamesMapToMondayFirstIndexes()
        ' Full and short names both map Monday to 0 through Sunday to 6; an unknown name also
        ' gives 0.
        Assert.Equal({6, 0, 2, 5, 0}, {"Sunday", "Mon", "Wednesday", "Sat", "no day"}.Select(AddressOf Main.GetDayIndex))
    End Sub

End Class

Public Class TimerSelectorTests
    Implements IDisposable

    Private ReadOnly Host As New Form
    Private ReadOnly Selector As New TimerSelector

    ''' <summary>
    ''' Shown and pumped once so the control exists before its switches are read.
    ''' </summary>
    Public Sub New()
        Host.Controls.Add(Selector)
        Host.Show()
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub TwelveAndTwentyFourHourFormsGiveTheSameTime()
        Dim switch24 = UI.Find(Of DevComponents.DotNetBar.Controls.SwitchButton)(Selector, "SwitchButton1")
        Dim am = UI.Find(Of DevComponents.DotNetBar.Controls.SwitchButton)(Selector, "AMPM_SW")
        Dim hour = UI.Find(Of DevComponents.Editors.IntegerInput)(Selector, "HOUR")
        Assert.True(switch24.Value)

        Selector.SelectedDateTime = New TimeSpan(15, 4, 5)
        switch24.Value = False
        ' In 12-hour form 15:04:05 shows hour 3 with the AM switch off.
        Assert.Equal({3, 0}, {hour.Value, If(am.Value, 1, 0)})
        Assert.Equal(New TimeSpan(15, 4, 5), Selector.SelectedDateTime)

        Selector.SelectedDateTime = New TimeSpan(9, 30, 0)
        Assert.True(am.Value)
        ' Turning AM off at 9:30 moves the time to 21:30.
        am.Value = False
        Assert.Equal(New TimeSpan(21, 30, 0), Selector.SelectedDateTime)

        switch24.Value = True
        Assert.Equal(21, hour.Value)
        Assert.Equal(New TimeSpan(21, 30, 0), Selector.SelectedDateTime)

        ' Noon is 12 PM and midnight 12 AM.
        For Each time As TimeSpan In {New TimeSpan(12, 15, 0), New TimeSpan(0, 45, 0)}
            ' Switched to 12-hour, then set while in 12-hour; each time back to 24-hour.
            For Each setIn12 As Boolean In {False, True}
                Selector.SelectedDateTime = time
                switch24.Value = False
                If setIn12 Then Selector.SelectedDateTime = time
                ' Both noon and midnight show hour 12; the second value is 1 for PM, so 12:15
                ' gives 1 and 0:45 gives 0, matching Hours \ 12.
                Assert.Equal({12, time.Hours \ 12}, {hour.Value, If(am.Value, 0, 1)})
                Assert.Equal(time, Selector.SelectedDateTime)
                switch24.Value = True
                Assert.Equal(time.Hours, hour.Value)
            Next
        Next
    End Sub

    <Fact>
    Public Sub EveryHourTypedIsTaken()
        Selector.SelectedDateTime = New TimeSpan(8, 30, 15)
        Dim typed As TextBox = UI.Find(Of DevComponents.Editors.IntegerInput)(Selector, "HOUR").Controls.OfType(Of TextBox)().Single()
        ' Setting the inner box's text is enough; no focus change or Enter is needed.
        typed.Text = "9"
        Assert.Equal(New TimeSpan(9, 30, 15), Selector.SelectedDateTime)
        ' Taking "9" made the box write "9" over its own text; the next edit counts all the same.
        typed.Text = "7"
        Assert.Equal(New TimeSpan(7, 30, 15), Selector.SelectedDateTime)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Dispose()
    End Sub
End Class
