' What the tests share: pumping the message loop, finding controls by name, answering
' modal windows, and the device stand-in on the null-modem line (stubs/nullmodem.sh sets it up).
Imports System.Reflection

Friend Module UI

    Function Pump(done As Func(Of Boolean), Optional milliseconds As Integer = 15000) As Boolean
        Dim clock As Stopwatch = Stopwatch.StartNew()
        Do Until done()
            If clock.ElapsedMilliseconds > milliseconds Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    Function Find(Of T As Control)(owner As Control, name As String) As T
        Return CType(owner.Controls.Find(name, True).Single(), T)
    End Function

    Function Field(owner As Object, name As String) As Object
        Return owner.GetType().GetField(name, BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(owner)
    End Function

    Function MenuItem(form As Form, text As String) As ToolStripMenuItem
        Return CType(form.MainMenuStrip.Items(0), ToolStripMenuItem).DropDownItems.Cast(Of ToolStripMenuItem)().Single(Function(i) i.Text = text)
    End Function

    ' Answers the next modal window that opens on this thread with answer.
    Sub Answer(answer As Action(Of Form))
        Dim poll As New Timer With {.Interval = 100}
        AddHandler poll.Tick, Sub()
                                  Dim box As Form = Application.OpenForms.Cast(Of Form)().LastOrDefault(Function(f) f.Modal)
                                  If box Is Nothing Then Return
                                  poll.Dispose()
                                  answer(box)
                              End Sub
        poll.Start()
    End Sub

    ' The texts a window shows; Mono's message box draws its message from a field of its own.
    Function Texts(box As Control) As String
        Dim message As FieldInfo = box.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
        Return box.Text & " " & message?.GetValue(box) & " " & String.Join(" ", box.Controls.Cast(Of Control)().Select(AddressOf Texts))
    End Function

    Sub Press(box As Form, caption As String)
        AllButtons(box).First(Function(b) b.Text.Replace("&", "") = caption).PerformClick()
    End Sub

    ' Types the path into a file dialog's name box and presses its Save or Open button.
    Sub ChooseFile(box As Form, path As String)
        AllControls(box).OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
        AllButtons(box).First(Function(b) {"Save", "Open"}.Contains(b.Text.Replace("&", ""))).PerformClick()
    End Sub

    Private Function AllControls(owner As Control) As IEnumerable(Of Control)
        Return owner.Controls.Cast(Of Control)().SelectMany(Function(c) {c}.Concat(AllControls(c)))
    End Function

    Private Function AllButtons(owner As Control) As IEnumerable(Of Button)
        Return AllControls(owner).OfType(Of Button)()
    End Function

End Module

''' <summary>The PT1801 stand-in on the device's side of the line, with what it prints.</summary>
Friend Class DeviceStandIn
    Implements IDisposable

    Private ReadOnly device As Process
    Private ReadOnly printed As New List(Of String)

    Public Sub New()
        Dim exe As String = Environment.GetEnvironmentVariable("PT1801_DEVICE_EXE")
        Dim side As String = Environment.GetEnvironmentVariable("PT1801_DEVICE_SIDE")
        If exe Is Nothing Then Throw New InvalidOperationException("Run the tests through stubs/nullmodem.sh")
        device = New Process With {.StartInfo = New ProcessStartInfo("mono", """" & exe & """ """ & side & """") With {
            .UseShellExecute = False, .RedirectStandardOutput = True}}
        AddHandler device.OutputDataReceived, Sub(s, e)
                                                  If e.Data IsNot Nothing Then SyncLock printed : printed.Add(e.Data) : End SyncLock
                                              End Sub
        device.Start()
        device.BeginOutputReadLine()
        If Not UI.Pump(Function() Lines.Any()) Then Throw New TimeoutException("The device stand-in did not start")
    End Sub

    Public Function Lines() As String()
        SyncLock printed
            Return printed.ToArray()
        End SyncLock
    End Function

    Public Sub [Stop]()
        If Not device.HasExited Then device.Kill()
        device.WaitForExit()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        [Stop]()
        device.Dispose()
    End Sub
End Class

''' <summary>
''' A main window test: its own working folder (Desback.xml and saved files land there), a fresh
''' device stand-in and MainUI shown as the program shows it.
''' </summary>
Public MustInherit Class MainWindowTest
    Implements IDisposable

    Private ReadOnly home As String = Environment.CurrentDirectory
    Protected ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())).FullName
    Friend ReadOnly Device As DeviceStandIn
    Protected ReadOnly Main As MainUI

    Protected Sub New()
        Environment.CurrentDirectory = Folder
        ' Mono's file dialogs open on the desktop folder and stop to say so when it is missing.
        IO.Directory.CreateDirectory(Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory))
        Device = New DeviceStandIn()
        Main = New MainUI()
        Main.Show()
        UI.Pump(Function() Main.Visible, 2000)
    End Sub

    Protected Function Control(Of T As Control)(name As String) As T
        Return UI.Find(Of T)(Main, name)
    End Function

    Protected ReadOnly Property Table As Schedules.ScheduleTableDataTable
        Get
            Return CType(UI.Field(Main, "_Schedules"), Schedules).ScheduleTable
        End Get
    End Property

    Protected Function Row(index As Integer) As Schedules.ScheduleTableRow
        Return CType(Table.Rows(index), Schedules.ScheduleTableRow)
    End Function

    Protected ReadOnly Property Tab As Integer
        Get
            Return Control(Of DevComponents.DotNetBar.SuperTabControl)("SPTAB").SelectedTabIndex
        End Get
    End Property

    ' Connect and download pages 1 to 3 from the stand-in.
    Protected Sub Connect()
        Control(Of DevComponents.Editors.IntegerInput)("PageEnd").Value = 3
        Control(Of Button)("Connect_BTN").PerformClick()
        Assert.True(UI.Pump(Function() Tab = 1 AndAlso Table.Count = 30), "download did not finish: " & Control(Of TextBox)("WLOG").Text)
    End Sub

    Protected Function Stored(slot As Integer) As String
        Return Device.Lines().LastOrDefault(Function(l) l.StartsWith("Stored slot " & slot & ":"))
    End Function

    Public Overridable Sub Dispose() Implements IDisposable.Dispose
        CType(UI.Field(Main, "STE_SERIALPORT"), SerialInterface)?.Dispose()
        Main.Close()
        Main.Dispose()
        Device.Dispose()
        Environment.CurrentDirectory = home
        IO.Directory.Delete(Folder, True)
    End Sub
End Class
