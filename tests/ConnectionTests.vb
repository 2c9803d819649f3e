' Starting, connecting, downloading, timing out and refreshing against the device stand-in.
Public Class ConnectionTests
    Inherits MainWindowTest

    <Fact>
    Public Sub StartShowsTheVersionedTitleAndTheTimeOfDay()
        Assert.EndsWith(" Version 1.0.0", Main.Text)
        Dim shown As TimeSpan = Control(Of TimerSelector)("TimeSelector_C").SelectedDateTime
        ' Allows the shown time to trail the clock by up to 60 seconds and to lead it by at most
        ' 1. For example, a picker showing 10:15:00 at 10:15:42 passes.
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
        ' Page 1 is expected twice before pages 2 and 3, which makes four info reads in all for
        ' one connect.
        Assert.Equal({"Info read of page 1", "Info read of page 1", "Info read of page 2", "Info read of page 3"}, Device.Lines().Skip(1))
        Assert.True(Main.MainMenuStrip.Visible)
    End Sub

    <Fact>
    Public Sub ADeviceThatStopsAnsweringMidDownloadTimesOut()
        ' PageEnd is raised to 25 so the download is still running when the stopper below halts
        ' the device after its page-3 read.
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
        ' After the timeout, no rows from the pages already read are left in the table, and the
        ' loader panel is enabled again.
        Assert.Equal(0, Table.Count)
        Assert.True(Control(Of TableLayoutPanel)("LoaderPanel").Enabled)
    End Sub

    <Fact>
    Public Sub RefreshDownloadsAgainAndKeepsDescriptions()
        Connect()
        ' Row(4) is the fifth schedule; its description lives only in the program's table and is
        ' never sent to the device.
        Row(4).Description = "School bell"
        Control(Of Button)("Button3").PerformClick()
        ' Table.Count is already 30 before the click, so isLoading must also be false for the wait
        ' to mean the refresh has finished.
        Assert.True(UI.Pump(Function() Table.Count = 30 AndAlso Not CBool(UI.Field(Main, "isLoading"))))
        Assert.Equal("School bell", Row(4).Description)
        ' Four info reads from Connect plus three pages for the refresh give the expected 7.
        Assert.Equal(7, Device.Lines().Count(Function(l) l.StartsWith("Info read")))
    End Sub

End Class

Public Class AutoDetectTests

    ' Module 1's PT1801, which the device stand-in answers.
    Private ReadOnly ModuleOne As New AMP_IP.Header With {
        .Destination_Category = AMP_IP.Category_Type.Program_Timer_PT1801, .Destination_Address = AMP_IP.Address_Type.Module_1,
        .Source_Category = AMP_IP.Category_Type.General, .Source_Address = AMP_IP.Address_Type.Standard}

    <Fact>
    Public Sub ProbeGoesToEachPortAndASilentPortMovesTheScanOn()
        ' Opens the other end of the line to play the device. The 3000 ms read timeout makes a
        ' probe that never arrives fail with a TimeoutException instead of hanging.
        Using line As New IO.Ports.SerialPort(Environment.GetEnvironmentVariable("PT1801_DEVICE_SIDE")) With {.ReadTimeout = 3000}
            line.Open()
            line.DiscardInBuffer()
            Dim log As New Concurrent.ConcurrentQueue(Of String), finished As New Threading.ManualResetEventSlim()
            ' Starts as True, so the later False check proves the result callback ran with
            ' found_flag False.
            Dim found As Boolean = True
            Dim header As New AMP_IP.Header With {
                .Destination_Category = AMP_IP.Category_Type.Program_Timer_PT1801, .Destination_Address = AMP_IP.Address_Type.Standard,
                .Source_Category = AMP_IP.Category_Type.General, .Source_Address = AMP_IP.Address_Type.Standard}
            Using detect As New AMPAutoDetect(header, AMP_IP.Category_Type.Program_Timer_PT1801, {&H23, &H54, 1, 2}, Sub(s) log.Enqueue(s),
                                              Sub(r)
                                                  found = r.found_flag
                                                  finished.Set()
                                              End Sub)
                Dim probe(11) As Byte
                For i As Integer = 0 To probe.Length - 1
                    probe(i) = CByte(line.ReadByte())
                Next
                ' The byte before CR is the XOR of the four data bytes: 0x23 xor 0x54 = 0x77, xor
                ' 1 = 0x76, xor 2 = 0x74.
                Assert.Equal(New Byte() {&H41, &H54, &HFF, &H47, &HFF, 4, &H23, &H54, 1, 2, &H74, 13}, probe)
                ' Nothing is written back, so the scan must give up on this port and go on through
                ' the rest within 10 s.
                Assert.True(finished.Wait(10000))
            End Using
            Dim ports As String() = IO.Ports.SerialPort.GetPortNames()
            Assert.False(found)
            ' One line per listed port plus the closing SCANNED ALL PORTS line; with three ports,
            ' the log holds four lines.
            Assert.Equal(ports.Length + 1, log.Count)
            Assert.Contains("[Failed] Timed out at port : /dev/ttyUSB0", log)
            Assert.Equal("[Failed] SCANNED ALL PORTS", log.Last())
        End Using
    End Sub

    <Fact>
    Public Sub WithNoSerialPortTheScanEndsFindingNothing()
        ' An empty folder over /dev, in the line's own mount namespace, leaves no port to list.
        Dim empty As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
        Process.Start(New ProcessStartInfo("mount", "--bind " & empty & " /dev") With {.UseShellExecute = False}).WaitForExit()
        Try
            Assert.Empty(IO.Ports.SerialPort.GetPortNames())
            ' found starts as Nothing, so the False assertion also proves the callback was called.
            Dim log As New List(Of String), found As Boolean? = Nothing
            ' The Using body is empty, so the log and result must be complete once the constructor
            ' and Dispose have run.
            Using detect As New AMPAutoDetect(New AMP_IP.Header, AMP_IP.Category_Type.Program_Timer_PT1801, {&H23, &H54, 1, 1}, AddressOf log.Add, Sub(r) found = r.found_flag)
            End Using
            Assert.Equal({"[Failed] SCANNED ALL PORTS"}, log)
            Assert.False(found)
        Finally
            ' Runs even when an assertion fails, so /dev is not left hidden from the tests that
            ' follow.
            Process.Start(New ProcessStartInfo("umount", "/dev") With {.UseShellExecute = False}).WaitForExit()
        End Try
    End Sub

    <Fact>
    Public Sub AReaderThatThrowsKeepsReceiving()
        Using device As New DeviceStandIn()
            Dim amp As New AMP_IP(Nothing, False), replies As New Threading.SemaphoreSlim(0), calls As Integer = 0
            AddHandler amp.OnParsed, Sub(p) replies.Release()
            Using port As New SerialInterface("/dev/ttyUSB0", Sub(data)
                                                                  amp.Write(data)
                                                                  calls += 1
                                                                  ' Only the first call throws. The second page's
                                                                  ' reply must still reach OnParsed, so the interface
                                                                  ' has to keep reading after its callback fails.
                                                                  If calls = 1 Then Throw New InvalidOperationException("a failing reader")
                                                              End Sub)
                amp.IO_Send = AddressOf port.Send
                For page As Integer = 1 To 2
                    amp.Get_Device_Info_PT1801(ModuleOne, AMP_IP.Packet_Type.Remote_Info_Read, AMP_IP.Category_Type.Program_Timer_PT1801, page)
                    Assert.True(replies.Wait(1500), "no reply to page " & page)
                Next
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub APortReopenedAtOnceGetsEveryReply()
        Using device As New DeviceStandIn()
            Dim amp As New AMP_IP(Nothing, False), replies As New Threading.SemaphoreSlim(0)
            AddHandler amp.OnParsed, Sub(p) replies.Release()
            Dim lost As Integer = 0
            ' Each pass opens a fresh interface on the same port and sends one page-1 read; lost
            ' counts the passes whose reply did not arrive within 1500 ms.
            For i As Integer = 1 To 8
                Dim port As New SerialInterface("/dev/ttyUSB0", AddressOf amp.Write)
                amp.IO_Send = AddressOf port.Send
                amp.Get_Device_Info_PT1801(ModuleOne, AMP_IP.Packet_Type.Remote_Info_Read, AMP_IP.Category_Type.Program_Timer_PT1801, 1)
                If Not replies.Wait(1500) Then lost += 1
                ' The reply is in; the interface's next read is pending when it is disposed.
                Threading.Thread.Sleep(50)
                port.Dispose()
            Next
            Assert.Equal(0, lost)
        End Using
    End Sub

End Class
