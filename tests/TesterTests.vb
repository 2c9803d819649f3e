' The Tester screen's two buttons against the device stand-in.
Public Class TesterTests
    Implements IDisposable

    Private ReadOnly Device As New DeviceStandIn()
    Private ReadOnly Screen As New Tester()

    Public Sub New()
        Screen.Show()
        Application.DoEvents()
    End Sub

    ' The "okay" box opens on the timeout's own thread.
    Private Function OkayBox() As Form
        Return Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(f) UI.Texts(f).Contains("okay"))
    End Function

    <Fact>
    Public Sub Button1AsksModuleOneForInfoAndAnAnswerClearsTheTimeout()
        UI.Find(Of Button)(Screen, "Button1").PerformClick()
        Assert.True(UI.Pump(Function() Device.Lines().Contains("Info read of page 0")))
        ' With the answer in, no "okay" box may appear within 1.5 s.
        Assert.False(UI.Pump(Function() OkayBox() IsNot Nothing, 1500))

        Device.Stop()
        UI.Find(Of Button)(Screen, "Button1").PerformClick()
        Assert.True(UI.Pump(Function() OkayBox() IsNot Nothing, 3000))
        Dim box As Form = OkayBox()
        ' Closed through Invoke on the thread that owns it.
        box.Invoke(New MethodInvoker(AddressOf box.Close))
    End Sub

    <Fact>
    Public Sub AutoScansEveryPortForATriggerAndLogsEach()
        UI.Answer(Sub(box) UI.Press(box, "Cancel"))
        UI.Find(Of Button)(Screen, "Button2").PerformClick()
        ' Cancel leaves the log empty.
        Assert.Equal("", UI.Find(Of TextBox)(Screen, "TextBox1").Text)

        UI.Answer(Sub(box)
                      ' The prompt's only text box takes 3.
                      box.Controls.OfType(Of TextBox)().Single().Text = "3"
                      UI.Press(box, "OK")
                  End Sub)
        UI.Find(Of Button)(Screen, "Button2").PerformClick()
        Dim log As TextBox = UI.Find(Of TextBox)(Screen, "TextBox1")
        Assert.True(UI.Pump(Function() log.Text.Contains("[Failed] SCANNED ALL PORTS")), log.Text)
        ' The scan logs each port that times out.
        Assert.Contains("[Failed] Timed out at port : /dev/ttyUSB0", log.Text)
        Assert.Contains(Device.Lines(), Function(l) l.StartsWith("Ignored"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Screen.Close()
        Device.Dispose()
    End Sub
End Class
