' Scans the machine's serial ports one at a time for a device of the expected category. The
' constructor builds one probe packet, and each attempt opens a SerialInterface on the next port,
' sends the packet, and passes every chunk of received bytes to AMP_CTX.Write. A parsed reply from
' the expected device ends the scan with success. A failed send or a one-second timeout moves on
' to the next port, and after the last port the callback gets a not-found result. Cur_Port_Index,
' CurrentCom and STE_SERIALPORT hold the port being tried.
Imports System.IO.Ports
Imports System.Threading
Imports PT1801_Info.AMP_IP


Partial Public Class AMPAutoDetect
    Implements IDisposable

    'Basic function that test all possible ports for PT1801 and returns full List of PT1801 Header Information and Com- Port
    Structure PortDetectInfo
        ''' <summary>
        ''' True only when a matching reply came; on failure portname is empty and AMP_Header is
        ''' Nothing.
        ''' </summary>
        Dim found_flag As Boolean
        Dim portname As String
        Dim AMP_Header As AMP_IP.Header
        Sub New(found As Boolean, port As String, header As AMP_IP.Header)
            found_flag = found
            portname = port
            AMP_Header = header
        End Sub
    End Structure
    Private WithEvents AMP_CTX As AMP_IP
    Private STE_SERIALPORT As SerialInterface
    Dim On_FinishedCB As Action(Of PortDetectInfo)
    Dim expected_Device As AMP_IP.Category_Type
    Dim CurrentCom As String = ""
    Dim Cur_Port_Index As Integer = 0
    Dim SPorts As String()
    ''' <summary>
    ''' One second per port; its callback runs Timeout with errorf False, so a silent port counts as
    ''' a timeout.
    ''' </summary>
    Dim TO_Timer As New TimeoutTimer(1000, AddressOf Timeout)
    Dim WriteToLog As Action(Of String)

    Dim amp_data() As Byte
    Public Sub New(Probe_Configuration As AMP_IP.Header, expected_device As AMP_IP.Category_Type, Probe_Data As Byte(), ByRef LogWrite As Action(Of String), ByRef OnFinishedCallback As Action(Of PortDetectInfo))

        AMP_CTX = New AMP_IP(Nothing, False)
        On_FinishedCB = OnFinishedCallback
        Me.expected_Device = expected_device
        WriteToLog = LogWrite
        'Construct AMPPacket


        Using Msm As New System.IO.MemoryStream()
            With Msm
                ' Packet layout: header bytes, one length byte, the data, an XOR of the data bytes
                ' only, then 13 (carriage return). For data {1, 3} this writes 2, 1, 3, 2, 13
                ' after the header; more than 255 data bytes make CByte throw.
                .Write(Probe_Configuration.AMPHeader(), 0, Probe_Configuration.Length)
                .WriteByte(CByte(Probe_Data.Length))
                .Write(Probe_Data, 0, Probe_Data.Length)
                Dim xorsum As Byte = 0
                For ic As Integer = 0 To Probe_Data.Length - 1
                    xorsum = xorsum Xor Probe_Data(ic)
                Next
                .WriteByte(xorsum)
                .WriteByte(13)
                amp_data = .ToArray()
            End With
        End Using

        SPorts = My.Computer.Ports.SerialPortNames.ToArray()
        Cur_Port_Index = 0
        ' With no port at all, the scan ends at once as one that found nothing.
        If SPorts.Length = 0 Then
            WriteToLog.Invoke("[Failed] SCANNED ALL PORTS")
            On_FinishedCB.Invoke(New PortDetectInfo(False, "", Nothing))
            Return
        End If

        ScanPort()
    End Sub

    ' Sends the probe on the port at Cur_Port_Index; Timeout or AMP_CTX_OnParsed takes the answer.
    Private Sub ScanPort()
        CurrentCom = SPorts(Cur_Port_Index)
        STE_SERIALPORT = New SerialInterface(CurrentCom, AddressOf AMP_CTX.Write)
        If STE_SERIALPORT.Send(amp_data, 0, amp_data.Length) Then
            TO_Timer.Start()
        Else
            ' A port that could not be opened leaves Send returning False, so the next port is
            ' tried at once without waiting.
            Timeout(True)
        End If
    End Sub

    Public Sub Timeout(Optional errorf As Boolean = False)

        If errorf Then
            WriteToLog.Invoke("[Failed] Unable to send probing packet to port : " & CurrentCom)
        Else
            WriteToLog.Invoke("[Failed] Timed out at port : " & CurrentCom)

        End If

        If Cur_Port_Index = SPorts.Length - 1 Then
            WriteToLog.Invoke("[Failed] SCANNED ALL PORTS")
            STE_SERIALPORT.Dispose()
            On_FinishedCB.Invoke(New PortDetectInfo(False, "", Nothing))
        Else
            Cur_Port_Index += 1
            ' The old port is disposed before the next is opened, so its pending read has ended
            ' before ScanPort replaces it.
            STE_SERIALPORT.Dispose()
            ScanPort()
        End If

    End Sub

    Private Sub AMP_CTX_OnParsed(ParsedData As AMP_IP.AMP_PARSED) Handles AMP_CTX.OnParsed
        ' A reply from another category is ignored and the timer keeps running, so that port still
        ' times out.
        If ParsedData.device = expected_Device Then
            TO_Timer.Clear()
            STE_SERIALPORT.Dispose()
            WriteToLog.Invoke("[Success] Found " & ParsedData.device.ToString.Replace("_", " ") & " at " & CurrentCom)
            On_FinishedCB.Invoke(New PortDetectInfo(True, CurrentCom, ParsedData.header))
        End If
    End Sub

    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(disposing As Boolean)
        If Not Me.disposedValue Then
            If disposing Then
                TO_Timer.Clear()
                Try
                    ' With no serial ports STE_SERIALPORT was never set, and the catch absorbs the
                    ' resulting error.
                    Me.STE_SERIALPORT.Dispose()
                Catch ex As Exception

                End Try
            End If
        End If
        Me.disposedValue = True
    End Sub

    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
End Class
