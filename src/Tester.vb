''' <summary>
''' A form that links a SerialInterface to an AMP_IP protocol object and sends test requests through
''' them. On load it opens the first serial port name, gives that port AMP_CTX.Write as its
''' callback, and points AMP_CTX.IO_Send at the port's Send. Button1 sends a device info request and
''' starts the timer, which a parsed reply clears. Button2 starts an AMPAutoDetect scan that logs to
''' TextBox1.
''' </summary>
Public Class Tester
    Dim STE_SERIALPORT As SerialInterface
    Private WithEvents AMP_CTX As New AMP_IP(Me, True)
    ''' <summary>
    ''' Started in Button1_Click and cleared in AMP_CTX_OnParsed.
    ''' </summary>
    Dim timeout As New TimeoutTimer(500, Sub() MsgBox("okay"))

#Region "Control Events"


    Private Sub Tester_FormClosing(sender As Object, e As FormClosingEventArgs) Handles Me.FormClosing
        If STE_SERIALPORT IsNot Nothing Then
            STE_SERIALPORT.Dispose()
        End If
    End Sub

    Private Sub Tester_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Turns off the check that would otherwise throw when controls are touched from a thread
        ' other than the one that created them.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        ' If no serial port exists, indexing 0 fails here, and IO_Send is never assigned.
        STE_SERIALPORT = New SerialInterface(My.Computer.Ports.SerialPortNames(0), AddressOf AMP_CTX.Write)
        ' Must follow the line above, because STE_SERIALPORT has to exist before its Send can be
        ' bound.
        AMP_CTX.IO_Send = AddressOf STE_SERIALPORT.Send
    End Sub

#End Region

#Region "Peripheral Controls"

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        Dim Header As New AMP_IP.Header

        Header.Destination_Address = AMP_IP.Address_Type.Module_1
        Header.Destination_Category = AMP_IP.Category_Type.Program_Timer_PT1801
        Header.Source_Address = AMP_IP.Address_Type.Standard
        Header.Source_Category = AMP_IP.Category_Type.General
        timeout.Start()
        AMP_CTX.Get_Device_Info_PT1801(Header, AMP_IP.Packet_Type.Remote_Info_Read, AMP_IP.Category_Type.Program_Timer_PT1801, 0)

    End Sub

    Private Sub AMP_CTX_ChecksumError() Handles AMP_CTX.ChecksumError

    End Sub

    Private Sub AMP_CTX_OnParsed(ParsedData As AMP_IP.AMP_PARSED) Handles AMP_CTX.OnParsed
        timeout.Clear()
    End Sub

    Private Sub AMP_CTX_Timeout() Handles AMP_CTX.Timeout

    End Sub

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        Dim Header As New AMP_IP.Header

        Header.Destination_Address = AMP_IP.Address_Type.Module_1
        Header.Destination_Category = AMP_IP.Category_Type.Program_Timer_PT1801
        Header.Source_Address = AMP_IP.Address_Type.Standard
        Header.Source_Category = AMP_IP.Category_Type.General

        Dim i As Integer
        ' A cancelled box, or text that is not a number, starts no scan.
        If Not Integer.TryParse(InputBox("INdex"), i) Then Exit Sub
        ' The payload is packet type, category, &H1, then the typed index, for example 3.
        Dim auto As New AMPAutoDetect(Header, AMP_IP.Category_Type.Trigger_TT1805, {AMP_IP.Packet_Type.Remote_Info_Read, AMP_IP.Category_Type.Trigger_TT1805, &H1, i}, AddressOf WriteToLog, AddressOf ScanFinished)

    End Sub

    Public Sub WriteToLog(s As String)
        TextBox1.AppendText(s + ControlChars.NewLine)
    End Sub
    Public Sub ScanFinished(res As AMPAutoDetect.PortDetectInfo)

    End Sub

#End Region

End Class
