' Drives a serial-connected PT1801 program timer from a form: it finds the device, downloads its
' schedule table page by page, and uploads edited, imported or factory-reset schedules.
' Connect_BTN_Click starts AMPAutoDetect, whose DeviceFound callback opens the port, wires AMP_CTX
' to it and starts DownloadSchedules. Each reply arrives through AMP_CTX.OnParsed, which fills the
' Schedules table and requests the next page until PageEnd. Device_Address, LoadingIndex and the
' timeout timer are shared across this chain, and ReqTimeout resets the UI when a reply is late.
' Every upload goes through Set_Device_Info_PT1801, and Desback.xml keeps a local copy whose
' descriptions are merged back after a download.
Imports DevComponents.DotNetBar.Metro
Imports System.IO
Imports System.IO.Ports
Imports DevComponents.DotNetBar
Imports Microsoft.Reporting.WinForms

Public Class MainUI

   ''' <summary>
   ''' Protocol context declared WithEvents so AMP_CTX_OnParsed receives its parsed packets; its
   ''' IO_Send is only wired to a port in DeviceFound.
   ''' </summary>
   Private WithEvents AMP_CTX As New AMP_IP(Me, True)
   ''' <summary>
   ''' Assigned only in DeviceFound, so uploads through Set_Device_Info_PT1801 need a device to have
   ''' been found first.
   ''' </summary>
   Private STE_SERIALPORT As SerialInterface
   ''' <summary>
   ''' Copied from the detect reply's source address; every later request and upload header targets
   ''' it.
   ''' </summary>
   Private Device_Address As Integer = 0
   Private RunNo As Integer
   Private isLoading As Boolean = True
   ''' <summary>
   ''' Page number of the request in flight, stepping from PageStart.Value up to PageEnd.Value.
   ''' </summary>
   Private LoadingIndex As Integer = 1
   '--- Timeout Timer
   Private timeout As New TimeoutTimer(1000, AddressOf ReqTimeout)
   ''' <summary>
   ''' The index is the state code sent to and read from the device; the constants below name those
   ''' indexes.
   ''' </summary>
   Private CSTATESTR() As String = {"SKIP", "ON", "OFF", "PULSE"}
   Private Const CSKIP As Byte = 0, CON As Byte = 1, COFF As Byte = 2, CPULSE As Byte = 3
   ''' <summary>
   ''' Index 0 is Mon through 6 for Sun, the same order as the DayOfWeek flags in parsed replies and
   ''' uploads.
   ''' </summary>
   Private DOWSTR() As String = {"Mon", "Tue", "Wed", "Thu", "Fri", "Sat", "Sun"}

   Private Sub MainUI_Load(sender As System.Object, e As System.EventArgs) Handles Me.Load
      Me.Text = Me.Text & " Version " & Application.ProductVersion
      WarningBox1.Hide()
      ' With no serial ports the warning stays up; otherwise it is hidden.
      Select Case My.Computer.Ports.SerialPortNames.Count
         Case 0
            WarningBox1.Text = "Unable to find any serial ports !"
            WarningBox1.Show()
         Case Else
            WarningBox1.Hide()
      End Select
      ' The schedule time picker starts at the current time of day.
      TimeSelector_C.SelectedDateTime = Now.TimeOfDay
   End Sub

   ''' <summary>
   ''' Returns the display to the connection tab and clears the device info labels; the serial port
   ''' is not touched here.
   ''' </summary>
   Public Sub ExitToMain()
        '--- GUI
        WarningBox1.Text = ""
        WarningBox1.Hide()
        WLOG.Visible = False
        ProgressPanel.Hide()
        LoaderPanel.Enabled = True
        INFO_MODEL.Text = ""
        INFO_VERSION.Text = ""
        INFO_NAME.Text = ""
        INFO_ADDRESS.Text = ""
        SPTAB.SelectedTabIndex = 0
   End Sub

    Private Sub Connect_BTN_Click(sender As System.Object, e As System.EventArgs) Handles Connect_BTN.Click
        WarningBox1.Text = "Connecting..."
        WarningBox1.AutoCloseTimeout = 5000
        WarningBox1.Show()
        WLOG.Visible = True

        Dim Header As New AMP_IP.Header With {
                                   .Destination_Address = AMP_IP.Address_Type.Standard,
                                   .Destination_Category = AMP_IP.Category_Type.Program_Timer_PT1801,
                                   .Source_Address = AMP_IP.Address_Type.Standard,
                                   .Source_Category = AMP_IP.Category_Type.General}
        Try
            ' On the first connect STE_SERIALPORT is Nothing, and that exception, like any dispose
            ' failure, is swallowed.
            STE_SERIALPORT.Dispose()
        Catch ex As Exception

        End Try
        ' Detection runs with this header and query packet and reports through WriteToLog and
        ' DeviceFound, either of which may be called off the UI thread; the detector object itself
        ' is not kept.
        Dim AD As New AMPAutoDetect(Header, AMP_IP.Category_Type.Program_Timer_PT1801, New Byte() {AMP_IP.Packet_Type.Remote_Info_Read, AMP_IP.Category_Type.Program_Timer_PT1801, &H1, &H1S}, AddressOf WriteToLog, AddressOf DeviceFound)
   End Sub

   ''' <summary>
   ''' Marshals to the UI thread, then leaves the given text in the warning box for 4000 ms.
   ''' </summary>
   Public Sub UpdateEvent(ByVal text As String)
      If Me.InvokeRequired Then
         Me.Invoke(New MethodInvoker(Sub() UpdateEvent(text)))
         Return
      End If
      Application.DoEvents()
      WarningBox1.AutoCloseTimeout = 1500
      WarningBox1.Show()
      Application.DoEvents()
      WarningBox1.Text = text
      WarningBox1.AutoCloseTimeout = 4000
      WarningBox1.Show()
   End Sub

   ''' <summary>
   ''' Runs from the TimeoutTimer when no reply clears it within 1000 ms; it drops the partial
   ''' download and re-enables LoaderPanel so the user can retry.
   ''' </summary>
   Public Sub ReqTimeout()
      If Me.InvokeRequired Then
         Me.Invoke(New MethodInvoker(Sub() ReqTimeout()))
         Return
      End If
      UpdateEvent("Error : Device disconnected")
      WriteToLog("Timed out..")
      ProgressPanel.Hide()
      Schedules.ScheduleTable.Clear()
      ProgressBarX1.Value = 0
      LoaderPanel.Enabled = True
   End Sub

   ''' <summary>
   ''' Only the first page passes reset, which clears the table and sets the page range; later pages
   ''' come from OnParsed without reset so earlier rows and LoadingIndex survive.
   ''' </summary>
   Public Sub DownloadSchedules(Optional ByVal reset As Boolean = False)
      If reset Then
         Schedules.ScheduleTable.Clear()
         LoadingIndex = PageStart.Value
         ProgressBarX1.Minimum = PageStart.Value
         ProgressBarX1.Maximum = PageEnd.Value
         ProgressPanel.Show()
      End If
      LoaderPanel.Enabled = False
      UpdateEvent("Downloading Schedules")
      Dim Header As New AMP_IP.Header With {
         .Destination_Address = Device_Address,
         .Destination_Category = AMP_IP.Category_Type.Program_Timer_PT1801,
         .Source_Address = AMP_IP.Address_Type.Standard,
         .Source_Category = AMP_IP.Category_Type.General}
        '--- start timeout timer
        timeout.Start()
        Threading.Thread.Sleep(10)
        ' Asks for page LoadingIndex; the answer arrives through AMP_CTX.OnParsed, which clears
        ' the timer started just above.
        AMP_CTX.Get_Device_Info_PT1801(Header, AMP_IP.Packet_Type.Remote_Info_Read, AMP_IP.Category_Type.Program_Timer_PT1801, LoadingIndex)
      Threading.Thread.Sleep(300)
   End Sub

   ''' <summary>
   ''' AMPAutoDetect's result, called off the UI thread. A found timer's port is opened for the download.
   ''' </summary>
   Public Sub DeviceFound(ByVal res As AMPAutoDetect.PortDetectInfo)
      ' Marshal to the UI thread, since detection may report from a worker thread.
      If Me.InvokeRequired Then
         Me.Invoke(New MethodInvoker(Sub() DeviceFound(res)))
         Return
      End If
      If res.found_flag Then
         Device_Address = res.AMP_Header.Source_Address
         ' Received bytes go into AMP_CTX.Write for parsing and AMP_CTX's output goes to the port;
         ' this loop must exist before DownloadSchedules sends anything.
         STE_SERIALPORT = New SerialInterface(res.portname, AddressOf AMP_CTX.Write)
         AMP_CTX.IO_Send = AddressOf STE_SERIALPORT.Send
         DownloadSchedules(True)
      End If
   End Sub

   ''' <summary>
   ''' Thread-safe log append, used as the detector's log callback.
   ''' </summary>
   Public Sub WriteToLog(ByVal s As String)
      If Me.InvokeRequired Then
         Me.Invoke(New MethodInvoker(Sub() WriteToLog(s)))
         Return
      End If
      WLOG.AppendText(s & vbNewLine)
   End Sub

   Private Sub sched_type_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles sched_type.SelectedIndexChanged
      ' Index 0 is schedule-by-date, the same meaning ButtonX1_Click gives it: row 5 is shown and
      ' row 7 collapsed, and the other type swaps them.
      If sender.selectedindex = 0 Then
         ScheduleCreator.RowStyles(5).Height = 31
         ScheduleCreator.RowStyles(7).Height = 0
      Else
         ScheduleCreator.RowStyles(5).Height = 0
         ScheduleCreator.RowStyles(7).Height = 115
      End If
   End Sub


    ''' <summary>
    ''' Runs once per parsed packet. Only PT1801 replies fill rows and advance the download;
    ''' anything else returns before the page logic.
    ''' </summary>
    Private Sub AMP_CTX_OnParsed(ParsedData As AMP_IP.AMP_PARSED) Handles AMP_CTX.OnParsed
        Select Case ParsedData.device
            Case AMP_IP.Category_Type.Program_Timer_PT1801
                timeout.Clear()
                Dim DeviceInfo As AMP_IP.PT1801 = CType(ParsedData.data, AMP_IP.PT1801)
                INFO_MODEL.Text = DeviceInfo.Device_ID
                Dim Firmware_str As String = DeviceInfo.Firmware_Version
                ' The firmware string is split after two characters, e.g. "0102" becomes "01.02";
                ' it needs at least four characters.
                INFO_VERSION.Text = Firmware_str.Substring(0, 2) & "." & Firmware_str.Substring(2, 2)
                INFO_NAME.Text = DeviceInfo.Device_Name
                ' Shown one above the raw value, e.g. raw 0 displays as 1.
                INFO_ADDRESS.Text = DeviceInfo.Address + 1
                WriteToLog("Received data block " & DeviceInfo.SCHEDULE_LIST(0).SCHEDULE)
                ' Each reply carries ten schedules, and each becomes one table row.
                For I As Integer = 0 To 9
                    Dim I_SCH_INFO As Schedules.ScheduleTableRow = CType(Schedules.ScheduleTable.NewRow, Schedules.ScheduleTableRow)
                    I_SCH_INFO.SchNo = DeviceInfo.SCHEDULE_LIST(I).SCHEDULE
                    ' Channel 9 is shown as "M.WEST"; the import handler maps that text back to 9.
                    If DeviceInfo.SCHEDULE_LIST(I).CHANNEL = 9 Then
                        I_SCH_INFO.Channel = "M.WEST"
                    Else
                        I_SCH_INFO.Channel = DeviceInfo.SCHEDULE_LIST(I).CHANNEL
                    End If
                    ' A state outside 0..3 raises an index error here and is shown as "ERROR".
                    Try
                        I_SCH_INFO.State = CSTATESTR(DeviceInfo.SCHEDULE_LIST(I).STATE)
                    Catch ex As Exception
                        I_SCH_INFO.State = "ERROR"
                    End Try
                    I_SCH_INFO.Time = DeviceInfo.SCHEDULE_LIST(I).HOUR.ToString.PadLeft(2, "0") & ":" & DeviceInfo.SCHEDULE_LIST(I).MIN.ToString.PadLeft(2, "0") & ":" & DeviceInfo.SCHEDULE_LIST(I).SEC.ToString.PadLeft(2, "0")
                    ' YEAR 0 marks a recurring schedule. Otherwise the date is DD\MM\YY joined
                    ' with backslashes, e.g. day 5, month 3, year 24 gives "05\03\24", which the
                    ' import splits on the same character.
                    If (DeviceInfo.SCHEDULE_LIST(I).YEAR = 0) Then
                        I_SCH_INFO._Date = "-"
                    Else
                        I_SCH_INFO._Date = DeviceInfo.SCHEDULE_LIST(I).DAY.ToString.PadLeft(2, "0") & "\" & DeviceInfo.SCHEDULE_LIST(I).MONTH.ToString.PadLeft(2, "0") & "\" & DeviceInfo.SCHEDULE_LIST(I).YEAR.ToString.PadLeft(2, "0")
                    End If
                    ' The row is added before DOWS is filled; later edits to an added DataRow
                    ' still land in the table.
                    Schedules.ScheduleTable.Rows.Add(I_SCH_INFO)
                    For j As Integer = 0 To 6
                        If DeviceInfo.SCHEDULE_LIST(I).DayOfWeek(j) Then
                            With I_SCH_INFO
                                ' A comma follows every set day except Sun, e.g. Mon and Sun give
                                ' "Mon,Sun".
                                .DOWS += DOWSTR(j) & IIf(j = 6, "", ",")
                            End With
                        End If
                    Next
                    RunNo += 1
                Next
            Case Else

                'NON MATCHING PACKET
                Exit Sub
        End Select
        ' Each PT1801 reply requests the next page, so pages load one at a time from PageStart
        ' to PageEnd.
        If LoadingIndex < PageEnd.Value Then
            ' The bar shows the page just received before the next one is requested.
            ProgressBarX1.Value = LoadingIndex
            LoadingIndex += 1
            Application.DoEvents()
            DownloadSchedules()
        Else
            ' Holds the bar at 90% while descriptions merge, e.g. Maximum 20 gives 18.
            ProgressBarX1.Value = ProgressBarX1.Maximum - (ProgressBarX1.Maximum * 0.1)


            Try
                Dim p As New Schedules
                ' Rereads the last local save with DTDs prohibited and no resolver, so no external
                ' entities are fetched.
                Using XmlIn As System.Xml.XmlReader = System.Xml.XmlReader.Create("Desback.xml", New System.Xml.XmlReaderSettings With {.DtdProcessing = System.Xml.DtdProcessing.Prohibit, .XmlResolver = Nothing})
                    p.ReadXml(XmlIn)
                End Using
                Dim cc As Schedules.ScheduleTableRow

                ' For each saved row, the description is copied into the first downloaded row with
                ' the same SchNo. Per-row errors are ignored, and a missing or unreadable file
                ' skips the whole merge.
                For Each c As Schedules.ScheduleTableRow In p.ScheduleTable
                For i As Integer = 0 To Me.Schedules.ScheduleTable.Count - 1
                    cc = CType(Me.Schedules.ScheduleTable.Rows(i), Schedules.ScheduleTableRow)
                    Try
                        If c.SchNo = cc.SchNo Then
                           cc.Description = c.Description
                           Exit For
                        End If
                    Catch ex As Exception

                    End Try

                Next
                Next
            Catch ex As Exception

            End Try
            MenuStrip1.Visible = True
            isLoading = False
            ProgressBarX1.Value = ProgressBarX1.Maximum
            ' Switches to the schedule grid tab once the last page is in.
            SPTAB.SelectedTabIndex = 1
            INFO_CONTAINER.Visible = True
        End If
    End Sub

    Private Sub SuperTabControl1_SelectedTabChanged(sender As System.Object, e As DevComponents.DotNetBar.SuperTabStripSelectedTabChangedEventArgs) Handles SPTAB.SelectedTabChanged

    End Sub

   ''' <summary>
   ''' Returns the first abbreviation contained in the text, e.g. "Wed" or "Wednesday" gives 2; text
   ''' with no match falls back to 0 (Mon).
   ''' </summary>
   Function GetDayIndex(ByVal DayText As String) As Integer
      For i As Integer = 0 To 6
         If DayText.Contains(DOWSTR(i)) Then
            Return i
         End If
      Next
      Return 0
   End Function

   ''' <summary>
   ''' Builds one schedule from the editor, updates its grid row, uploads it and saves Desback.xml.
   ''' </summary>
   Private Sub ButtonX1_Click(sender As System.Object, e As System.EventArgs) Handles ButtonX1.Click
      Dim ScheduleData As AMP_IP.PT1801_SCHEDULE
            ScheduleData = Nothing
            If ChannelNumber.SelectedIndex = -1 Then
                MsgBox("Please Select Channel Number !", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            If ChannelState.SelectedIndex = -1 Then
                MsgBox("Please Select Channel State !", MsgBoxStyle.Exclamation)
                Exit Sub
            End If
            ScheduleData.SCHEDULE = ScheduleIndex.Value
            ' List index 0 is channel 1, so the last entry, index 8, is channel 9.
            ScheduleData.CHANNEL = ChannelNumber.SelectedIndex + 1
        ' Channel 9 is the last ChannelNumber entry. It offers only SKIP and ON, sent as their
        ' CSTATESTR codes.
        If ScheduleData.CHANNEL = 9 Then
            ScheduleData.STATE = IIf(ChannelState.SelectedIndex = CSKIP, CSKIP, CON)
            Else
                ' For the other channels the list order matches CSTATESTR, so the index is the
                ' state code.
                ScheduleData.STATE = ChannelState.SelectedIndex
            End If
      Dim DayBoolean(6) As Boolean
      ' Assumes rows are ordered from schedule 1, e.g. schedule 12 is row 11; this throws if the
      ' table is shorter.
      Dim ScheduleRow As Schedules.ScheduleTableRow = Schedules.ScheduleTable.Rows(ScheduleIndex.Value - 1)

        If sched_type.SelectedIndex = -1 Then
            MsgBox("Please Select Schedule Type !", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        If sched_type.SelectedIndex = 0 Then
            'Schedule-by-Date
            ScheduleData.YEAR = Start_date.Value.Year
            ' The full year is kept in the row, e.g. "05\03\2024", and only trimmed to two digits
            ' when packed for sending.
            ScheduleData.MONTH = Start_date.Value.Month
            ScheduleData.DAY = Start_date.Value.Day
            ScheduleRow._Date = ScheduleData.DAY.ToString.PadLeft(2, "0") & "\" & ScheduleData.MONTH.ToString.PadLeft(2, "0") & "\" & ScheduleData.YEAR.ToString.PadLeft(2, "0")
        Else
            'Recurring
            ScheduleRow.DOWS = ""
            ' Each checked day sets its flag and adds "Name,", e.g. Mon and Fri build "Mon,Fri,"
            ' before the trailing comma is trimmed.
            For Each DayIndex As String In seldays.CheckedItems
                DayBoolean(GetDayIndex(DayIndex)) = True
                ScheduleRow.DOWS += DOWSTR(GetDayIndex(DayIndex)) & ","
            Next
            Try
                ' With no day checked, LastIndexOf returns -1, Remove throws, and DOWS stays "".
                ScheduleRow.DOWS = ScheduleRow.DOWS.Remove(ScheduleRow.DOWS.LastIndexOf(","))
            Catch ex As Exception

            End Try
            ' Zero date fields mark the schedule as recurring on the device and in the table.
            ScheduleData.YEAR = 0
            ScheduleData.MONTH = 0
            ScheduleData.DAY = 0
            ScheduleRow._Date = "-"
      End If


      ScheduleData.HOUR = TimeSelector_C.SelectedDateTime.Hours
      ScheduleData.MIN = TimeSelector_C.SelectedDateTime.Minutes
      ScheduleData.SEC = TimeSelector_C.SelectedDateTime.Seconds
      ScheduleRow.Time = ScheduleData.HOUR.ToString.PadLeft(2, "0") & ":" & ScheduleData.MIN.ToString.PadLeft(2, "0") & ":" & ScheduleData.SEC.ToString.PadLeft(2, "0")
      ScheduleData.DayOfWeek = DayBoolean
      ScheduleRow.Description = schd_description.Text
      ScheduleRow.State = CSTATESTR(ScheduleData.STATE)
        If ScheduleData.CHANNEL = 9 Then
            ScheduleRow.Channel = "M.WEST"
        Else
            ScheduleRow.Channel = ScheduleData.CHANNEL
        End If
      ' Commits the row edits so the grid and later XML saves include them.
      ScheduleRow.EndEdit()
      ' The packet is sent twice, 100 ms apart, and neither result is checked.
      Set_Device_Info_PT1801(ScheduleData)
      Threading.Thread.Sleep(100)
      Set_Device_Info_PT1801(ScheduleData)
      ToastNotification.Show(Notification, "Schedule Updated", 3000, eToastPosition.MiddleCenter)
        ' Advances the editor to the next schedule for quick successive entries.
        ScheduleIndex.Value += 1
        ' Saving here lets the descriptions return after the next download merge.
        Schedules.ScheduleTable.WriteXml("Desback.xml")
   End Sub

   '-- Uploads schedule information to device 
   Function Set_Device_Info_PT1801(ByVal DataSch As AMP_IP.PT1801_SCHEDULE) As Boolean
      ' Packs one schedule into a framed packet and returns the port's Send result.
      Dim Header As New AMP_IP.Header
      Header.Destination_Address = Device_Address
      Header.Destination_Category = AMP_IP.Category_Type.Program_Timer_PT1801
      Header.Source_Address = AMP_IP.Address_Type.Standard
            Header.Source_Category = AMP_IP.Category_Type.General
            Using ms As New MemoryStream
                With ms
                    .Write(Header.AMPHeader, 0, Header.Length)
                    ' After the header come &H13, the write packet type, the category, &H0, then
                    ' schedule, channel, state, H/M/S, day, month, two-digit year and seven day
                    ' flags.
                    .WriteByte(&H13)
                    .WriteByte(AMP_IP.Packet_Type.Remote_Info_Write)
                    .WriteByte(AMP_IP.Category_Type.Program_Timer_PT1801)
                    .WriteByte(&H0S)
                    .WriteByte(DataSch.SCHEDULE)
                    .WriteByte(DataSch.CHANNEL)
                    .WriteByte(DataSch.STATE)
                    .WriteByte(CType(DataSch.HOUR, Byte))
                    .WriteByte(CType(DataSch.MIN, Byte))
                    .WriteByte(CType(DataSch.SEC, Byte))
                    .WriteByte(CType(DataSch.DAY, Byte))
                    .WriteByte(CType(DataSch.MONTH, Byte))
                    Dim t As Byte
                    Try
                        ' Only the last two digits of the year are sent, e.g. 2024 and 24 both
                        ' become byte 24, and the 0 used for recurring schedules stays 0.
                        t = DataSch.YEAR Mod 100
                    Catch ex As Exception
                        t = 0
                    End Try
                    .WriteByte(t)
                    For i As Integer = 0 To 6
                        .WriteByte(CByte(IIf(DataSch.DayOfWeek(i), 1, 0)))
                    Next
                    ' The checksum is the XOR of the 19 bytes read from offset 6; reading moves
                    ' the stream position, so it is moved back to the end before the checksum is
                    ' appended.
                    .Position = 6
                    Dim c As Byte = 0
                    For z As Integer = 0 To 18
                        c = c Xor .ReadByte()
                    Next
                    .Position = .Length
                    .WriteByte(c)
                    ' Trailer byte &HD closes the frame after the checksum.
                    .WriteByte(&HDS)
                    ' RestoreFactory uses this result to abort; the other callers ignore it.
                    Set_Device_Info_PT1801 = STE_SERIALPORT.Send(ms.ToArray, 0, .Length)
                End With
            End Using
   End Function

   Private Sub TimeSelector_C_SelectedTimeChanged(sender As System.Object, e As System.EventArgs)

   End Sub

   ''' <summary>
   ''' Reloads from the device. The current table is saved first so its descriptions survive into
   ''' the merge; this sends page PageStart directly, and OnParsed chains the rest.
   ''' </summary>
   Private Sub Button3_Click_1(sender As System.Object, e As System.EventArgs) Handles Button3.Click
      Schedules.ScheduleTable.WriteXml("Desback.xml")
      Schedules.ScheduleTable.Clear()
      Label6.Visible = True
      ProgressBarX1.Visible = True
      ProgressBarX1.Value = 0
      Dim Header As New AMP_IP.Header With {
              .Destination_Category = AMP_IP.Category_Type.Program_Timer_PT1801,
              .Destination_Address = Device_Address,
              .Source_Category = AMP_IP.Category_Type.General,
              .Source_Address = AMP_IP.Address_Type.Standard}
      isLoading = True
      RunNo = 0
      LoadingIndex = PageStart.Value
      ProgressBarX1.Minimum = PageStart.Value
      ProgressBarX1.Maximum = PageEnd.Value
      AMP_CTX.Get_Device_Info_PT1801(Header, AMP_IP.Packet_Type.Remote_Info_Read, AMP_IP.Category_Type.Program_Timer_PT1801, LoadingIndex)
      Application.DoEvents()
   End Sub

   ''' <summary>
   ''' Hosts the viewer in a maximized modal form and disposes the form once it closes.
   ''' </summary>
   Sub ShowReport(ByVal FormTitle As String, ByRef Reportobj As Microsoft.Reporting.WinForms.ReportViewer)
      Dim RPT_WIN As New Form
      RPT_WIN.Controls.Add(Reportobj)
      Reportobj.Dock = DockStyle.Fill
      Reportobj.SetDisplayMode(DisplayMode.PrintLayout)
      Reportobj.ZoomMode = ZoomMode.Percent
      RPT_WIN.Text = FormTitle
      RPT_WIN.WindowState = FormWindowState.Maximized
      RPT_WIN.StartPosition = FormStartPosition.CenterParent
      RPT_WIN.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedToolWindow
      RPT_WIN.ShowIcon = False
      RPT_WIN.ShowDialog()
      RPT_WIN.Dispose()
   End Sub

   Private Sub TableLayoutPanel13_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles TableLayoutPanel13.Paint

   End Sub

   Private Sub ScheduleReportToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ScheduleReportToolStripMenuItem.Click
      Dim ReportObj As New Microsoft.Reporting.WinForms.ReportViewer
      ' The data source name "rptdata" must match the dataset named in the embedded report.
      Dim NewDataSource As New ReportDataSource("rptdata", Me.Schedules.Tables("ScheduleTable"))
            ReportObj.LocalReport.ReportEmbeddedResource = "PT1801.schedrpt.rdlc"

            ReportObj.LocalReport.DataSources.Clear()
            ReportObj.LocalReport.DataSources.Add(NewDataSource)
      ReportObj.RefreshReport()
      ShowReport("Schedules", ReportObj)
   End Sub

   ''' <summary>
   ''' Writes the table in the same XML format that the import and the description merge read.
   ''' </summary>
   Private Sub ExportSettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ExportSettingsToolStripMenuItem.Click
      Dim Saveobj As New SaveFileDialog With {
         .FileName = "PT1801_CFG.xml",
         .Filter = "XML Configuration File | *.xml"}
        If Saveobj.ShowDialog() = DialogResult.OK Then
            Schedules.ScheduleTable.WriteXml(Saveobj.FileName)
      End If
   End Sub

   ''' <summary>
   ''' Replaces the table from the chosen file, then uploads each row in order with 300 ms spacing,
   ''' showing progress on tab 2 before returning to tab 1.
   ''' </summary>
   Private Sub ImportSettingsToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles ImportSettingsToolStripMenuItem.Click
      Dim LoadObj As New OpenFileDialog With {
         .FileName = "PT1801_CFG.xml",
         .Filter = "XML Configuration File | *.xml",
         .CheckFileExists = True
      }
      If LoadObj.ShowDialog() = Windows.Forms.DialogResult.OK Then
         Try
            Schedules.ScheduleTable.Clear()
            Using XmlIn As System.Xml.XmlReader = System.Xml.XmlReader.Create(LoadObj.FileName, New System.Xml.XmlReaderSettings With {.DtdProcessing = System.Xml.DtdProcessing.Prohibit, .XmlResolver = Nothing})
               Schedules.ReadXml(XmlIn)
            End Using
            ProgressBarX2.Minimum = 0
                ProgressBarX2.Maximum = Schedules.ScheduleTable.Count
                ProgressBarX2.Value = 0
                LBL_UPLOAD.Text = "Uploading Configuration"
                SPTAB.SelectedTabIndex = 2
                Application.DoEvents()
                For Each SchCfg As Schedules.ScheduleTableRow In Schedules.ScheduleTable
                    Dim ScheduleData As AMP_IP.PT1801_SCHEDULE = Nothing
                    ScheduleData.SCHEDULE = SchCfg.SchNo
                    Try
                        ' "M.WEST" becomes 9 and any other text is converted as a number; a failed
                        ' conversion sends channel 1 and logs the error.
                        ScheduleData.CHANNEL = CType(IIf(SchCfg.Channel = "M.WEST", 9, SchCfg.Channel), Byte)
                    Catch ex As Exception
                        ScheduleData.CHANNEL = 1S
                        ER_LOGS.AppendText(ex.Message & vbCr)
                    End Try
                    ' Maps the state text back to its code; unknown text is sent as SKIP.
                    Select Case SchCfg.State
                        Case CSTATESTR(CSKIP)
                            ScheduleData.STATE = CSKIP
                        Case CSTATESTR(CON)
                            ScheduleData.STATE = CON
                        Case CSTATESTR(COFF)
                            ScheduleData.STATE = COFF
                        Case CSTATESTR(CPULSE)
                            ScheduleData.STATE = CPULSE
                        Case Else
                            ScheduleData.STATE = CSKIP
                    End Select
                    Dim DayBoolean(6) As Boolean
                    Dim SplitArr() As String
                    Try
                        SplitArr = SchCfg.DOWS.Split(",")
                    Catch ex As Exception
                        ER_LOGS.AppendText(ex.Message & vbCr)
                    End Try

                ' Dated rows split into day, month, year in that order, e.g. "05\03\2024".
                If SchCfg._Date <> "-" Then
                    SplitArr = SchCfg._Date.Split("\")
                    ScheduleData.YEAR = SplitArr(2)
                    ScheduleData.MONTH = SplitArr(1)
                    ScheduleData.DAY = SplitArr(0)
                Else
                    ' Recurring rows take their day names from DOWS; empty pieces, such as the one
                    ' after a trailing comma, are skipped.
                    For Each DayIndex As String In SplitArr
                        If DayIndex <> "" Then DayBoolean(GetDayIndex(DayIndex)) = True
                    Next
                    ScheduleData.YEAR = 0
                    ScheduleData.MONTH = 0
                    ScheduleData.DAY = 0
                End If
                    Try
                        ' Expects "HH:MM:SS"; on a parse error it logs and leaves the remaining
                        ' time fields at 0.
                        SplitArr = SchCfg.Time.Split(":")
                        ScheduleData.HOUR = SplitArr(0)
                        ScheduleData.MIN = SplitArr(1)
                        ScheduleData.SEC = SplitArr(2)
                    Catch ex As Exception
                        ER_LOGS.AppendText(ex.Message & vbCr)
                    End Try

                    ScheduleData.DayOfWeek = DayBoolean

                    ' The result is not checked, and the 300 ms pause spaces the packets out.
                    Set_Device_Info_PT1801(ScheduleData)
                    Threading.Thread.Sleep(300)
                    ProgressBarX2.Value += 1
                    Application.DoEvents()
                Next
            Catch ex As Exception
                ER_LOGS.AppendText(ex.Message & vbCr)
         End Try
        End If
        SPTAB.SelectedTabIndex = 1

    End Sub

    Private Sub DataGridView1_CellContentClick(sender As System.Object, e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellContentClick

    End Sub

    ''' <summary>
    ''' Colours each row by its cell 2 text (the state column); unknown states keep their current
    ''' colour.
    ''' </summary>
    Private Sub DataGridView1_RowPostPaint(sender As Object, e As DataGridViewRowPostPaintEventArgs) Handles DataGridView1.RowPostPaint
        Dim xState As String = DataGridView1.Rows(e.RowIndex).Cells(2).Value
        Select Case xState
            Case "SKIP"
                For Each c As DataGridViewCell In DataGridView1.Rows(e.RowIndex).Cells
                    c.Style.BackColor = Color.White
                Next
            Case "ON"
                For Each c As DataGridViewCell In DataGridView1.Rows(e.RowIndex).Cells
                    c.Style.BackColor = Color.LightBlue
                Next
            Case "OFF"
                For Each c As DataGridViewCell In DataGridView1.Rows(e.RowIndex).Cells
                    c.Style.BackColor = Color.LightGray
                Next
            Case "PULSE"
                For Each c As DataGridViewCell In DataGridView1.Rows(e.RowIndex).Cells
                    c.Style.BackColor = Color.Khaki
                Next
            Case Else

        End Select
    End Sub

    Private Sub ChannelNumber_SelectedIndexChanged_1(sender As System.Object, e As System.EventArgs) Handles ChannelNumber.SelectedIndexChanged
        ' Index 8 is channel 9, which only offers SKIP and ON, matching the mapping in
        ' ButtonX1_Click.
        If ChannelNumber.SelectedIndex = 8 Then
            ChannelState.Items.Clear()
            ChannelState.Items.AddRange(New Object() {"SKIP", "ON"})
        Else
            ChannelState.Items.Clear()
            ChannelState.Items.AddRange(New Object() {"SKIP", "ON", "OFF", "PULSE"})

        End If
    End Sub

    Private Sub ScheduleCreator_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles ScheduleCreator.Paint

    End Sub

    Private Sub RestoreFactoryToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles RestoreFactoryToolStripMenuItem.Click
        If MsgBox("Warning this will remove all schedules and reset to 'SKIP',Continue ?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
            LBL_UPLOAD.Text = "Resetting"
            SPTAB.SelectedTabIndex = 2
            Application.DoEvents()
            ProgressBarX2.Minimum = 1
            ProgressBarX2.Maximum = 255
            ' Schedules 1 to 255 each get channel 0, SKIP, zero time and date and no days.
            For i As Integer = 1 To 255
                Dim ScheduleData As New AMP_IP.PT1801_SCHEDULE With {
                    .SCHEDULE = i,
                    .CHANNEL = 0,
                    .STATE = CSKIP
                }
                Dim DayBoolean() As Boolean = {False, _
                                               False, _
                                               False, _
                                               False, _
                                               False, _
                                               False, _
                                               False}
                ScheduleData.DayOfWeek = DayBoolean
                ' The first send of each schedule must succeed or the reset aborts to the main
                ' view; the second send's result is ignored.
                If Not Set_Device_Info_PT1801(ScheduleData) Then
                    ER_LOGS.AppendText("Error failed to reset configuration,Aborted")
                    Application.DoEvents()
                    System.Threading.Thread.Sleep(500)
                    ExitToMain()
                    Exit Sub
                End If
                Threading.Thread.Sleep(100)
                Set_Device_Info_PT1801(ScheduleData)
                Threading.Thread.Sleep(100)
                ProgressBarX2.Value = i
                Application.DoEvents()
            Next
            SPTAB.SelectedTabIndex = 1
            Application.DoEvents()
            ' Reloads the table through Button3 so the grid shows the reset schedules.
            Button3.PerformClick()

        End If
    End Sub

    Private Sub DisconnectToolStripMenuItem_Click(sender As System.Object, e As System.EventArgs) Handles DisconnectToolStripMenuItem.Click
        ExitToMain()
    End Sub

   Private Sub LoaderPanel_Paint(sender As System.Object, e As System.Windows.Forms.PaintEventArgs) Handles LoaderPanel.Paint

   End Sub
End Class
