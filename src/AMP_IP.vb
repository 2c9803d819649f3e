' Builds and parses a byte-oriented bus protocol. Every frame is the start byte 'A', four
' addressing bytes (destination category and address, then source category and address), a
' data-length byte, the data bytes, a one-byte XOR of those data bytes, and a carriage return. The
' Send overloads, Get_Device_Info and MR_SEND build outgoing frames and push them through the
' IO_Send delegate; Remote_Setting, MR_TRIGGER and MR_SYNC only return the bytes. Incoming bytes
' pass through Write into the Feed_Byte state machine, then ProcessAMP and the device readers,
' which decode information replies into structures. DataParsed wraps each result in AMP_PARSED and
' raises OnParsed, marshaling to the form's thread when a form was given.
Imports System.IO

Public Class AMP_IP

    ''' <summary>
    ''' Its signature matches ProcessData so that DataParsed can queue that method onto the form's
    ''' thread with BeginInvoke.
    ''' </summary>
    Public Delegate Sub ProcessDataDelegate(ByVal ParsedData As AMP_PARSED)

    ''' <summary>
    ''' Transmit callback taking buffer, offset and count. Every sending method calls it directly,
    ''' so it has to be assigned before the first send, or the call fails on Nothing.
    ''' </summary>
    Public IO_Send As Action(Of Byte(), Integer, Integer)

    ''' <summary>
    ''' Last step of the receive path. It raises OnParsed on whatever thread calls it, which is the
    ''' form's thread when DataParsed marshaled the call.
    ''' </summary>
    Public Sub ProcessData(ByVal ParsedData As AMP_PARSED)
        RaiseEvent OnParsed(ParsedData)
    End Sub

    ''' <summary>
    ''' Holds the form used for cross-thread marshaling, or Nothing so that events are raised on the
    ''' receiving thread.
    ''' </summary>
    Private CForm
    ''' <summary>
    ''' With InvokeFlag False the form is discarded. OnParsed handlers then run on the thread that
    ''' calls Write and must marshal for themselves if they touch controls.
    ''' </summary>
    Public Sub New(ByRef parentform As Form, Optional InvokeFlag As Boolean = True)

        If InvokeFlag = True Then
            CForm = parentform
        Else
            CForm = Nothing
        End If
    End Sub

    Public Event OnParsed(ByVal ParsedData As AMP_PARSED)
    Public Event Timeout()
    Public Event ChecksumError()

    ''' <summary>
    ''' Byte values placed in the category slots of the header. Remote_Info_Reader dispatches
    ''' replies on these same values.
    ''' </summary>
    Public Enum Category_Type As Byte
        Matrix = &H4D
        Message_Recorder = &H6D
        Remote = &H52
        Decoder = &H44
        Power_Amplifier = &H41
        Amplifier_Changeover = &H43
        Speaker_Line_Monitoring = &H4C
        Power_Supply = &H53
        Zone_Volume_Controller = &H56
        Paging_Microphone = &H50
        Dongle_PMX_6500 = &H64
        Program_Timer_PT1801 = &H54
        General = &H47
        Battery_Charger = &H42
        Trigger_TT1805 = &H74
    End Enum

    ''' <summary>
    ''' Command codes carried in the first data byte. Members without an explicit value count on
    ''' from the previous one, so Bus_Is_Busy to Paging_Timeout are 0 to 9, Remote_Mic_Enable to
    ''' Remote_Siren_Disable are &amp;H21 to &amp;H26, and Emergency_Disable to
    ''' Emergency_Messaging_Disable are &amp;H31 to &amp;H35. ProcessAMP matches incoming first
    ''' bytes against these values.
    ''' </summary>
    Public Enum packet_lib
        Bus_Is_Busy
        Bus_Is_Released
        Siren_Enable
        Siren_Disable
        All_Call_Enable
        All_Call_Disable
        Local_Page_Enable
        Local_Page_Disable
        Acknowledge
        Paging_Timeout
        MR_CONTROL = &H40
        Remote_Setting = &H20
        Remote_Mic_Enable
        Remote_Mic_Disable
        Remote_Info_Read
        Remote_Info_Write
        Remote_Siren_Enable
        Remote_Siren_Disable
        Emergency_Enable = &H30
        Emergency_Disable
        Peripheral_Enable
        Peripheral_Disable
        Emergency_Messaging_Enable
        Emergency_Messaging_Disable

    End Enum
    ''' <summary>
    ''' Same two codes as packet_lib.Peripheral_Enable and Peripheral_Disable (&amp;H32, &amp;H33),
    ''' kept separate so the peripheral Send overloads accept only these.
    ''' </summary>
    Public Enum Peripheral
        Peripheral_Enable = &H32
        Peripheral_Disable
    End Enum

    ''' <summary>
    ''' Start byte 'A' (&amp;H41) and end byte CR (13) frame every packet; Feed_Byte ignores input
    ''' until it sees start_packet.
    ''' </summary>
    Protected Shared start_packet As Integer = AscW("A")
    Protected Shared End_Packet As Integer = AscW(vbCr)

    ''' <summary>
    ''' Subset of packet_lib with identical values (&amp;H20 to &amp;H26, &amp;H30, &amp;H31), used
    ''' as the command byte by Get_Device_Info and the zone Send overload.
    ''' </summary>
    Public Enum Packet_Type As Byte
        Remote_Setting = &H20
        Remote_Mic_Enable
        Remote_Mic_Disable
        Remote_Info_Read
        Remote_Info_Write
        Remote_Siren_Enable
        Remote_Siren_Disable
        Emergency_Enable = &H30
        Emergency_Disable
    End Enum

    Public Enum Address_Type As Byte
        Standard = &HFF
        Module_1 = 0
    End Enum

    ''' <summary>
    ''' The four addressing bytes that follow the start byte in every frame; Feed_Byte fills one of
    ''' these for each received frame.
    ''' </summary>
    Public Structure Header
        Public Destination_Category As Category_Type
        Public Destination_Address As Address_Type
        Public Source_Category As Category_Type
        Public Source_Address As Address_Type

        ''' <summary>
        ''' Returns the start byte plus the four addressing bytes. Length reports the same fixed
        ''' count of 5, so writers pass it as the byte count.
        ''' </summary>
        Public Function AMPHeader() As Byte()
            Dim header(4) As Byte

            header(0) = start_packet
            header(1) = Destination_Category
            header(2) = Destination_Address
            header(3) = Source_Category
            header(4) = Source_Address

            Return header
        End Function

        Public ReadOnly Property Length As Integer
            Get
                Return 5
            End Get
        End Property
    End Structure

    Public Interface AMP_InputOutput
        Sub Send(ByRef data As Byte(), ByVal offset As Integer, ByVal length As Integer)
    End Interface

    ''' <summary>
    ''' The first six members are 0 to 5, then counting restarts at No_Active_Connection, giving
    ''' &amp;H55 and &amp;H56 for the last two.
    ''' </summary>
    Public Enum Remote_Mic_Type
        PD1160
        PD2800
        PD2400
        PMX_Software
        PD1240
        PD1280
        No_Active_Connection = &H55
        EP1200_Emergency_Paging_Panel
    End Enum

    Public Enum bus_state
        Busy
        Released
    End Enum

    ''' <summary>
    ''' Snapshot of a zone broadcast: one 0/1 entry per zone plus the priority, the sending device
    ''' and the header it came from.
    ''' </summary>
    Public Structure BUSDATA
        Dim zonestatus() As Integer
        Dim priority As Integer
        Dim sourcedevice As Remote_Mic_Type
        Dim SD_Info As Header
    End Structure

    ''' <summary>
    ''' Last priority, mic type and zone map decoded by Zone_Watcher; they persist between frames.
    ''' </summary>
    Private priority As Integer = 0
    Private remote_mictype As Remote_Mic_Type = Remote_Mic_Type.PMX_Software
    Private Zone_Property() As Integer

    ''' <summary>
    ''' Builds an 11-byte frame with three data bytes: the command, &amp;H41 and 0. Because XOR with
    ''' 0 changes nothing, the checksum reduces to Command Xor &amp;H41. If a data byte here
    ''' changes, byte 9 must be recomputed to match.
    ''' </summary>
    Public Sub Send(ByVal Target_Configure As Header, ByVal Command As packet_lib)
        Dim MAIN_SEND(10) As Byte 'A=0x41

        MAIN_SEND(0) = start_packet
        MAIN_SEND(1) = Target_Configure.Destination_Category
        MAIN_SEND(2) = Target_Configure.Destination_Address
        MAIN_SEND(3) = Target_Configure.Source_Category
        MAIN_SEND(4) = Target_Configure.Source_Address
        MAIN_SEND(5) = 3 'Point to Data Length
        MAIN_SEND(6) = Command
        MAIN_SEND(7) = &H41
        MAIN_SEND(8) = 0
        MAIN_SEND(9) = Command Xor &H41
        MAIN_SEND(10) = End_Packet
        IO_Send(MAIN_SEND, 0, MAIN_SEND.Length)
    End Sub

    ''' <summary>
    ''' Builds a 10-byte frame with two data bytes, the command and the IO type, so the length byte
    ''' is 2 and the checksum is their XOR. For example, Peripheral_Enable (&amp;H32) with
    ''' Audio_Relay (&amp;H10) gives checksum &amp;H22.
    ''' </summary>
    Public Sub Send(ByVal Target_Configure As Header, ByVal Command As Peripheral, ByVal IO_Type As IOType)
        Dim MAIN_SEND(9) As Byte 'A=0x41

        MAIN_SEND(0) = start_packet
        MAIN_SEND(1) = Target_Configure.Destination_Category
        MAIN_SEND(2) = Target_Configure.Destination_Address
        MAIN_SEND(3) = Target_Configure.Source_Category
        MAIN_SEND(4) = Target_Configure.Source_Address
        MAIN_SEND(5) = 2 'Point to Data Length
        MAIN_SEND(6) = Command

        MAIN_SEND(7) = IO_Type
        MAIN_SEND(8) = Command Xor IO_Type

        MAIN_SEND(9) = End_Packet
        IO_Send(MAIN_SEND, 0, MAIN_SEND.Length)
    End Sub

    ''' <summary>
    ''' Sends two frames back to back from one buffer. After the first, bytes 7 and 8 are
    ''' overwritten with IO_Type2 and its checksum, while the header, length and command bytes stay
    ''' as they were.
    ''' </summary>
    Public Sub Send(ByVal Target_Configure As Header, ByVal Command As Peripheral, ByVal IO_Type As IOType, ByVal IO_Type2 As IOType)
        Dim MAIN_SEND(9) As Byte 'A=0x41

        MAIN_SEND(0) = start_packet
        MAIN_SEND(1) = Target_Configure.Destination_Category
        MAIN_SEND(2) = Target_Configure.Destination_Address
        MAIN_SEND(3) = Target_Configure.Source_Category
        MAIN_SEND(4) = Target_Configure.Source_Address
        MAIN_SEND(5) = 2 'Point to Data Length
        MAIN_SEND(6) = Command

        MAIN_SEND(7) = IO_Type
        MAIN_SEND(8) = Command Xor IO_Type

        MAIN_SEND(9) = End_Packet
        IO_Send(MAIN_SEND, 0, MAIN_SEND.Length)

        MAIN_SEND(7) = IO_Type2
        MAIN_SEND(8) = Command Xor IO_Type2

        IO_Send(MAIN_SEND, 0, MAIN_SEND.Length)
    End Sub

    Public Enum IOType
        Audio_Relay_LED = &H1
        Dongle_Ready_LED
        Audio_Relay = &H10
    End Enum

    ''' <summary>
    ''' Builds an 11-byte request whose data bytes are the command, the device category and 1. The
    ''' checksum is computed from the stored bytes, so it stays correct if any of them changes.
    ''' Replies whose first data byte is Remote_Info_Write reach Remote_Info_Reader through
    ''' ProcessAMP.
    ''' </summary>
    Public Sub Get_Device_Info(ByVal Target_Configure As Header, ByVal Command As Packet_Type, ByVal device As Category_Type)
        Dim MAIN_SEND(10) As Byte 'A=0x41

        MAIN_SEND(0) = start_packet
        MAIN_SEND(1) = Target_Configure.Destination_Category
        MAIN_SEND(2) = Target_Configure.Destination_Address
        MAIN_SEND(3) = Target_Configure.Source_Category
        MAIN_SEND(4) = Target_Configure.Source_Address

        MAIN_SEND(5) = 3 'Point to Data Length
        MAIN_SEND(6) = Command
        MAIN_SEND(7) = device
        MAIN_SEND(8) = 1
        MAIN_SEND(9) = MAIN_SEND(6) Xor MAIN_SEND(7) Xor MAIN_SEND(8)
        MAIN_SEND(10) = End_Packet
        IO_Send(MAIN_SEND, 0, MAIN_SEND.Length)
    End Sub

    ''' <summary>
    ''' Like Get_Device_Info, but with Page as a fourth data byte, so the length is 4 and the frame
    ''' 12 bytes. Page must be 0 to 255.
    ''' </summary>
    Public Sub Get_Device_Info_PT1801(ByVal Target_Configure As Header, ByVal Command As Packet_Type, ByVal device As Category_Type, ByVal Page As Integer)
        Dim MAIN_SEND(11) As Byte 'A=0x41

        MAIN_SEND(0) = start_packet
        MAIN_SEND(1) = Target_Configure.Destination_Category
        MAIN_SEND(2) = Target_Configure.Destination_Address
        MAIN_SEND(3) = Target_Configure.Source_Category
        MAIN_SEND(4) = Target_Configure.Source_Address

        MAIN_SEND(5) = 4 'Point to Data Length
        MAIN_SEND(6) = Command
        MAIN_SEND(7) = device
        MAIN_SEND(8) = 1
        MAIN_SEND(9) = Page
        MAIN_SEND(10) = MAIN_SEND(6) Xor MAIN_SEND(7) Xor MAIN_SEND(8) Xor MAIN_SEND(9)
        MAIN_SEND(11) = End_Packet
        IO_Send(MAIN_SEND, 0, MAIN_SEND.Length)
    End Sub

    ''' <summary>
    ''' Frame size is 11 plus the zone byte count: five header bytes, the length byte, three fixed
    ''' data bytes, the zone bytes, the checksum and CR. With 16 zones Binary_To_Bytes returns 2
    ''' bytes, the array is resized to 13, and the length byte becomes 5. The zone array length must
    ''' be a multiple of 8.
    ''' </summary>
    Public Sub Send(ByVal Target_Configure As Header, ByVal Command As Packet_Type, ByVal Remote_mic_type As Remote_Mic_Type, ByVal Priority As Integer, ByVal zonestate() As Boolean)
        Dim MAIN_SEND(12) As Byte 'A=0x41
        MAIN_SEND(0) = start_packet
        MAIN_SEND(1) = Target_Configure.Destination_Category
        MAIN_SEND(2) = Target_Configure.Destination_Address
        MAIN_SEND(3) = Target_Configure.Source_Category
        MAIN_SEND(4) = Target_Configure.Source_Address
        MAIN_SEND(6) = Command
        MAIN_SEND(7) = Remote_mic_type
        MAIN_SEND(8) = Priority

        Dim datasend As Byte() = Binary_To_Bytes(zonestate, zonestate.Length)

        ' Resize keeps bytes 0 to 8 already written and makes room for the zone bytes starting at
        ' index 9.
        Array.Resize(MAIN_SEND, 11 + datasend.Length)
        Array.ConstrainedCopy(datasend, 0, MAIN_SEND, 9, datasend.Length)

        Dim zone_checksum As Byte = 0
        For Each data As Byte In datasend
            zone_checksum = zone_checksum Xor data
        Next

        ' The checksum is the XOR of all data bytes: command, mic type, priority and zone bytes.
        MAIN_SEND(MAIN_SEND.Length - 2) = Command Xor Remote_mic_type Xor Priority Xor zone_checksum
        MAIN_SEND(MAIN_SEND.Length - 1) = End_Packet 'CR
        ' The length byte is written last because the zone byte count is known only after
        ' conversion; it counts the three fixed data bytes plus the zone bytes.
        MAIN_SEND(5) = datasend.Length + 3 'Point to Data Length
        IO_Send(MAIN_SEND, 0, MAIN_SEND.Length)

    End Sub

    ''' <summary>
    ''' Sub-commands placed after MR_CONTROL in message-recorder frames, numbered 0 to 4 in
    ''' declaration order, so MR_TRIGGER_REQ is 2.
    ''' </summary>
    Public Enum MRCOMMANDS
        MR_SYNC_REQ
        MR_SYNC_ANS
        MR_TRIGGER_REQ
        MR_TRIGGER_ANS
        MR_TRIGGER_EVENT
    End Enum

    Public Enum MR_REPEVENTS
        STOPED
        STARTED
        OVERIDED
        HP_IGNORED
        ENDED
    End Enum

    ''' <summary>
    ''' Sends a fixed 11-byte message-recorder control frame. The destination is category
    ''' Message_Recorder at the given address and the source is General at &amp;HFF, followed by
    ''' MR_CONTROL, the sub-command and DataX, with their XOR as checksum. DestinationAddress and
    ''' DataX must fit in a byte.
    ''' </summary>
    Public Sub MR_SEND(ByVal COMBOXIP As System.Net.IPEndPoint, ByVal DestinationAddress As Integer, ByVal MR_COMMANDS As MRCOMMANDS, Optional ByVal DataX As Integer = 0)
        Dim checksum As Byte

        Dim datasend(10) As Byte
        datasend(0) = start_packet
        datasend(1) = Category_Type.Message_Recorder
        datasend(2) = DestinationAddress
        datasend(3) = Category_Type.General
        datasend(4) = &HFF
        datasend(5) = 3
        datasend(6) = packet_lib.MR_CONTROL
        datasend(7) = MR_COMMANDS
        datasend(8) = DataX

        checksum = datasend(6) Xor datasend(7) Xor datasend(8)
        datasend(9) = checksum
        datasend(10) = End_Packet

        IO_Send(datasend, 0, datasend.Length)
    End Sub

    ''' <summary>
    ''' Returns a Remote_Setting frame instead of sending it. The length byte counts the command
    ''' plus the settings, and the checksum starts from the command code and folds in every setting
    ''' byte. For two setting bytes the frame is 5 + 1 + 1 + 2 + 1 + 1 = 11 bytes; an empty
    ''' Setting_Data gives length 1 and checksum &amp;H20.
    ''' </summary>
    Public Function Remote_Setting(ByVal Target_Configure As Header, ByVal Setting_Data As Byte()) As Byte()

        Using stream As New MemoryStream
            Dim checksum As Byte = packet_lib.Remote_Setting
            Dim i As Integer

            stream.Write(Target_Configure.AMPHeader, 0, Target_Configure.Length)
            stream.WriteByte(Setting_Data.Length + 1)
            stream.WriteByte(packet_lib.Remote_Setting)
            stream.Write(Setting_Data, 0, Setting_Data.Length)

            For i = 0 To Setting_Data.Length - 1
                checksum = checksum Xor Setting_Data(i)
            Next

            stream.WriteByte(checksum)
            stream.WriteByte(End_Packet)

            Return stream.ToArray
        End Using
    End Function

    ''' <summary>
    ''' Returns, without sending, a trigger request: MR_CONTROL, MR_TRIGGER_REQ, the button ID,
    ''' their XOR and CR. With BTN_ID 5 the checksum is &amp;H40 Xor 2 Xor 5 = &amp;H47.
    ''' </summary>
    Public Function MR_TRIGGER(ByVal Target_Configure As Header, ByVal BTN_ID As Byte) As Byte()
        Using stream As New MemoryStream
            Dim checksum As Byte = packet_lib.MR_CONTROL Xor MRCOMMANDS.MR_TRIGGER_REQ Xor BTN_ID

            stream.Write(Target_Configure.AMPHeader, 0, Target_Configure.Length)
            stream.WriteByte(3)
            stream.WriteByte(packet_lib.MR_CONTROL)
            stream.WriteByte(MRCOMMANDS.MR_TRIGGER_REQ)
            stream.WriteByte(BTN_ID)
            stream.WriteByte(checksum)
            stream.WriteByte(End_Packet)
            Return stream.ToArray
        End Using
    End Function

    ''' <summary>
    ''' Returns, without sending, a sync request with two data bytes. Because MR_SYNC_REQ is 0, the
    ''' checksum equals MR_CONTROL (&amp;H40).
    ''' </summary>
    Public Function MR_SYNC(ByVal Target_Configure As Header) As Byte()
        Using stream As New MemoryStream
            Dim checksum As Byte = packet_lib.MR_CONTROL Xor MRCOMMANDS.MR_SYNC_REQ

            stream.Write(Target_Configure.AMPHeader, 0, Target_Configure.Length)
            stream.WriteByte(2)
            stream.WriteByte(packet_lib.MR_CONTROL)
            stream.WriteByte(MRCOMMANDS.MR_SYNC_REQ)
            stream.WriteByte(checksum)
            stream.WriteByte(End_Packet)
            Return stream.ToArray
        End Using
    End Function

    ''' <summary>
    ''' Entry point for received bytes. Input may arrive in any chunking, because Feed_Byte keeps
    ''' its parse position between calls, so a frame split across two Write calls is still
    ''' assembled.
    ''' </summary>
    Public Sub Write(ByVal data As Byte())
        Dim i As Integer

        For i = 0 To data.Length - 1
            Feed_Byte(data(i))
        Next
    End Sub

    ''' <summary>
    ''' Feed_Byte advances with state += 1, so the members must stay in wire order; inserting or
    ''' reordering members breaks the parser.
    ''' </summary>
    Public Enum PStates
        ST_START_OF_PACKET
        ST_DESTINATION_CATEGORY
        ST_DESTINATION_ADDRESS
        ST_SOURCE_CATEGORY
        ST_SOURCE_ADDRESS
        ST_DATA_LEN
        ST_DATA
        ST_CS
        ST_END_OF_PACKET
    End Enum

    ''' <summary>
    ''' Consumes one byte per call, and its Static locals keep the state, header, collected data and
    ''' expected length across calls for this instance. Bytes are ignored until a start byte
    ''' arrives. One byte each then fills the four header fields and the length, the data is
    ''' collected and the checksum checked. The next byte ends the frame and hands header and data
    ''' to ProcessAMP.
    ''' </summary>
    Public Sub Feed_Byte(ByVal data As Byte)

        Static state As PStates = PStates.ST_START_OF_PACKET
        Static data_stream As MemoryStream
        Static header As Header
        Static data_length As Integer = 0
        Dim i As Integer

        Select Case state
            Case PStates.ST_START_OF_PACKET
                ' A fresh stream and header for each frame keep data from an abandoned frame out
                ' of the next one.
                If data = start_packet Then
                    data_stream = New MemoryStream
                    data_length = 0
                    header = New Header
                    state += 1
                End If
            Case PStates.ST_DESTINATION_CATEGORY
                header.Destination_Category = data
                state += 1
            Case PStates.ST_DESTINATION_ADDRESS
                header.Destination_Address = data
                state += 1
            Case PStates.ST_SOURCE_CATEGORY
                header.Source_Category = data
                state += 1
            Case PStates.ST_SOURCE_ADDRESS
                header.Source_Address = data
                state += 1
            Case PStates.ST_DATA_LEN
                data_length = data
                state += 1
            Case PStates.ST_DATA
                ' True on entry only when the length byte was 0. That frame is dropped together
                ' with the current byte, so a zero-length frame never reaches ProcessAMP and
                ' Packet_Data always has at least one byte.
                If data_stream.Length >= data_length Then
                    state = PStates.ST_START_OF_PACKET
                Else
                    data_stream.WriteByte(data)

                    If data_stream.Length = data_length Then
                        state += 1
                    ElseIf data_stream.Length > data_length Then
                        state = PStates.ST_START_OF_PACKET
                    End If
                End If
            ' The received byte must equal the XOR of all collected data bytes. On a mismatch the
            ' frame is discarded with no event, and the parser waits for the next start byte.
            Case PStates.ST_CS
                Dim CS, CC As Byte

                CS = data
                CC = 0
                ' Rewinding is needed because writing left the position at the end of the stream.
                data_stream.Position = 0

                For i = 0 To data_length - 1
                    CC = CC Xor data_stream.ReadByte
                Next

                If CS = CC Then
                    state += 1
                Else
                    state = PStates.ST_START_OF_PACKET
                End If
            ' The byte arriving here completes the frame whatever its value; it is not compared
            ' with End_Packet.
            Case PStates.ST_END_OF_PACKET

                ProcessAMP(header, data_stream.ToArray)
                state = PStates.ST_START_OF_PACKET
        End Select

    End Sub

#Region "Process Data Extracted From Frame"
    ''' <summary>
    ''' Dispatches on the first data byte. Only Remote_Info_Write and MR_CONTROL lead further; every
    ''' other listed command, and any unlisted value, returns without producing an event.
    ''' </summary>
    Private Sub ProcessAMP(ByVal source As Header, ByVal Packet_Data As Byte())
        Dim packet_request As packet_lib
        packet_request = Packet_Data(0)

        Select Case packet_request
            Case packet_lib.Bus_Is_Busy, packet_lib.Bus_Is_Released

            Case packet_lib.Siren_Enable, packet_lib.Siren_Disable, packet_lib.Emergency_Enable, packet_lib.Emergency_Disable, packet_lib.Emergency_Messaging_Enable, packet_lib.Emergency_Messaging_Disable

            Case packet_lib.All_Call_Enable

            Case packet_lib.Local_Page_Enable

            Case packet_lib.Local_Page_Disable

            Case packet_lib.Acknowledge
                If source.Source_Category = Category_Type.Decoder Then

                End If

            Case packet_lib.Paging_Timeout

            Case packet_lib.Remote_Setting

            Case packet_lib.Remote_Mic_Enable

            Case packet_lib.Remote_Mic_Disable

            Case packet_lib.Remote_Info_Read

            Case packet_lib.Remote_Info_Write
                Remote_Info_Reader(Packet_Data, source)

            Case packet_lib.Remote_Siren_Enable

            Case packet_lib.Remote_Siren_Disable

            Case packet_lib.Peripheral_Enable

            Case packet_lib.Peripheral_Disable

            Case packet_lib.MR_CONTROL 'MR COMMAND
                MR_DATA_PROCESS(Packet_Data, source)

        End Select
    End Sub

    ''' <summary>
    ''' Passes the whole data array, command byte included, as the event payload with raw_data True,
    ''' so handlers get bytes rather than a decoded structure.
    ''' </summary>
    Private Sub MR_DATA_PROCESS(ByVal Data As Byte(), ByVal source As Header)
        DataParsed(source, Category_Type.Message_Recorder, Data, True)
    End Sub

    ''' <summary>
    ''' Packs one Boolean per zone into bytes, least significant bit first: zone i sets bit i Mod 8
    ''' of byte i \ 8. With 16 zones where only zones 0 and 9 are True, the result is &amp;H01,
    ''' &amp;H02. A zone count not divisible by 8 shows an error box and returns a single zero byte.
    ''' binary must hold at least zones entries.
    ''' </summary>
    Private Function Binary_To_Bytes(ByVal binary() As Boolean, ByVal zones As Integer) As Byte()

        If Not zones Mod 8 = 0 Then
            MsgBox("Invalid Binary Casting !", MsgBoxStyle.Critical)
            Return New Byte() {0}
        End If

        Dim bytes As Integer = (zones \ 8) - 1
        Dim datasend(bytes) As Byte

        Dim tempstate(zones - 1) As Boolean
        For i As Integer = 0 To tempstate.Length - 1
            tempstate(i) = binary(i)
        Next
        Dim reg As Integer = 1
        Dim datas As Integer = 1

        For i As Integer = 0 To zones - 1
            If Not tempstate(i) = True Then
                If i Mod 8 = 0 Then datas = &HFE Else datas = &HFF - (2 ^ (i Mod 8))
                datasend(i \ 8) = datasend(i \ 8) And datas
            Else
                ' 2 ^ n is computed as a Double, and the assignment converts it back to Integer,
                ' giving 1, 2, 4 up to 128.
                If i Mod 8 = 0 Then datas = 1 Else datas = (2 ^ (i Mod 8))
                datasend(i \ 8) = datasend(i \ 8) Or datas
            End If
        Next

        Return datasend

    End Function

    ''' <summary>
    ''' Reverses a string character by character; Zone_Watcher uses it to turn
    ''' most-significant-first binary text into zone order.
    ''' </summary>
    Public Function Reverse(ByVal value As String) As String
        Dim ConvertedArray As Char() = value.ToCharArray
        Array.Reverse(ConvertedArray)
        Return (New String(ConvertedArray))
    End Function

    ''' <summary>
    ''' Data(1) is the mic type, Data(2) the priority, and each later byte holds eight zone flags.
    ''' Each status byte becomes an 8-character binary string, reversed so zone 0 comes first. For
    ''' example, &amp;H05 gives "10100000", marking zones 0 and 2.
    ''' </summary>
    Private Sub Zone_Watcher(ByVal Data As Byte(), ByVal source As Header, Optional ByVal COMBOX_IP As String = "NULL")
        If Data.Length < 3 Then Return
        remote_mictype = Data(1)
        priority = Data(2)

        Dim statuss(Data.Length - 4) As Integer

        For i As Integer = 0 To statuss.Length - 1
            statuss(i) = Data(i + 3)
        Next

        ' The map holds eight entries more than the received zones need, and those trailing
        ' entries end up 0. With Data.Length 3 there are no status bytes and the map is eight
        ' zeros.
        Array.Resize(Zone_Property, (statuss.Length + 1) * 8) 'to prevent invalid matrix when paging 33zone

        Dim buffer As Integer = 0

        For Each data_ As Integer In statuss
            Dim binary() As Char = Reverse(Convert.ToString(data_, 2).PadLeft(8, "0"c))
            ' Copying characters into the Integer array stores their codes, so '1' lands as &H31
            ' and '0' as &H30; the loop below turns them into 1 and 0.
            binary.ToArray.CopyTo(Zone_Property, buffer)
            buffer = buffer + 8
        Next

        For i As Integer = 0 To Zone_Property.Length - 1
            If Zone_Property(i) = &H31 Then Zone_Property(i) = 1 Else Zone_Property(i) = 0
        Next

        Dim busprofile As _
                New BUSDATA() With {.priority = priority,
                                    .sourcedevice = remote_mictype,
                                    .zonestatus = Zone_Property,
                                    .SD_Info = source}

    End Sub

#End Region

#Region "Remote Information Reader"
    Public Structure ReadInFo
        Dim Device As Category_Type
        Dim data As Object
    End Structure

    ''' <summary>
    ''' Reply layout shared by the readers: data(0) is the command, data(1) the device category that
    ''' selects a reader, and device fields start at index 3. Matrix, Speaker_Line_Monitoring and
    ''' unlisted categories produce nothing.
    ''' </summary>
    Private Sub Remote_Info_Reader(ByVal data As Byte(), ByVal headerdata As Header)
        If data.Length < 2 Then Return
        Dim category As Category_Type = data(1)

        Select Case category
            Case Category_Type.Power_Amplifier
                Read_Power_Amplifier(data, headerdata)
            Case Category_Type.Dongle_PMX_6500
                Read_PMX_Dongle(data)
            Case Category_Type.Program_Timer_PT1801
                Read_PT1801(data, headerdata)
            Case Category_Type.Remote
                RIR_REMOTE(data, headerdata)
            Case Category_Type.Paging_Microphone
                RIR_PAGING_MIC(data, headerdata)
            Case Category_Type.Message_Recorder
                RIR_MESSAGE_RECORDER(data, headerdata)
            Case Category_Type.Matrix
            Case Category_Type.Decoder
                Read_Decoder(data)
            Case Category_Type.Speaker_Line_Monitoring
            Case Category_Type.Battery_Charger
                Read_Battery_Charger(data, headerdata)
        End Select

    End Sub

    Public Structure Message_Recorder
        Public Firmware_Version As String
        Public Device_Name As String
        Public Address As Integer
        Public Volume As Integer
        Public Bass As Integer
        Public Treble As Integer
        Public DISKSTATE As Integer
    End Structure

    ''' <summary>
    ''' Needs 16 bytes because the last field is at index 15. The name is 6 ASCII characters from
    ''' index 3, and the version is built from two numeric bytes, so values 2 and 14 give "V2.14".
    ''' </summary>
    Private Sub RIR_MESSAGE_RECORDER(ByVal data As Byte(), ByVal headerdata As Header)
        If data.Length < 16 Then Return
        Dim MR_INFO = New Message_Recorder
        MR_INFO.Device_Name = Text.Encoding.ASCII.GetString(data, 3, 6)
        MR_INFO.Firmware_Version = "V" & data(9) & "." & data(10)
        MR_INFO.Address = data(11)
        MR_INFO.Volume = data(12)
        MR_INFO.Bass = data(13)
        MR_INFO.Treble = data(14)
        MR_INFO.DISKSTATE = data(15)
        DataParsed(headerdata, Category_Type.Message_Recorder, MR_INFO, False)
    End Sub

    ''' <summary>
    ''' Only the six ID bytes at indexes 3 to 8 are copied, hence the 9-byte minimum. Firmware stays
    ''' four zero bytes and the name is left empty.
    ''' </summary>
    Private Sub RIR_PAGING_MIC(ByVal data As Byte(), ByVal headerdata As Header)
        If data.Length < 9 Then Return
        Dim pagingmic = New Paging_Microphone

        Array.Resize(pagingmic.Device_ID, 6)
        Array.Resize(pagingmic.Firmware_Version, 4)
        Array.Resize(pagingmic.Device_Name, 8)
        Array.Copy(data, 3, pagingmic.Device_ID, 0, 6)
        pagingmic.Device_Name = ""

        DataParsed(headerdata, Category_Type.Paging_Microphone, pagingmic, False)
    End Sub

    ''' <summary>
    ''' Layout: ID at 3-8, firmware bytes at 9-12, name at 13-20, then address, priority, timeout,
    ''' two chime values and max zone at 21 to 26, so 27 bytes are required. It is reported as
    ''' category Remote although it fills a Paging_Microphone structure.
    ''' </summary>
    Private Sub RIR_REMOTE(ByVal data As Byte(), ByVal headerdata As Header)
        If data.Length < 27 Then Return

        Dim pagingmic = New Paging_Microphone

        Array.Resize(pagingmic.Device_ID, 6)
        Array.Resize(pagingmic.Firmware_Version, 4)
        Array.Resize(pagingmic.Device_Name, 8)
        Array.Copy(data, 3, pagingmic.Device_ID, 0, 6)
        Array.Copy(data, 9, pagingmic.Firmware_Version, 0, 4)
        Array.Copy(data, 13, pagingmic.Device_Name, 0, 8)
        pagingmic.Address = data(21)
        pagingmic.Priority = data(22)
        pagingmic.Timeout = data(23)
        pagingmic.First_Chime = data(24)
        pagingmic.Second_Chime = data(25)
        pagingmic.Max_Zone = data(26)

        DataParsed(headerdata, Category_Type.Remote, pagingmic, False)
    End Sub

#Region "Power Amplifier"

    ''' <summary>
    ''' Maps a step count to decibels as 2 × val − 12: 0 gives −12, 6 gives 0, and 12 gives +12.
    ''' </summary>
    Public Function IntToDB(ByVal val As Integer) As Integer
        Return ((-12 - ((val * -2))))
    End Function

    Public Structure Power_Amplifier
        Public Device_ID() As Char
        Public Firmware_Version() As Char
        Public Device_Name() As Char
        Public Address As Integer
        Public Volume As Integer
        Public Bass As Integer
        Public Treble As Integer
        Public Temperature As String
        Public Main_Voltage() As Byte
        Public V15_Voltage() As Byte
        Public Input_Signal As Integer
        Public Output_Signal As Integer
        Public Fan_Mode As String
        Public Fan_Speed As String
        Public Auto_Test As Integer
        Public Amplifier_Failure As Integer
        Public Change_over As Integer
        Public Standby As Integer
    End Structure

    ''' <summary>
    ''' Indexed by the fan-speed byte; values 0 to 2 map to these names.
    ''' </summary>
    Private FanSpeedStr() As String = {"OFF", "SLOW", "AUTO"}

    ''' <summary>
    ''' Uses the same ID, firmware, name and address layout as the remote reader. Then come volume,
    ''' bass and treble at 22-24, four ASCII temperature characters at 25-28, and two raw 4-byte
    ''' voltage fields at 29-36. Single status bytes fill 37-44, hence the 45-byte minimum.
    ''' </summary>
    Private Sub Read_Power_Amplifier(ByVal data As Byte(), ByVal headerdata As Header)
        If data.Length < 45 Then Return
        Dim buffer(3) As Byte
        Dim PMD = New Power_Amplifier

        Array.Resize(PMD.Device_ID, 6)
        Array.Resize(PMD.Firmware_Version, 4)
        Array.Resize(PMD.Device_Name, 8)
        Array.Resize(PMD.V15_Voltage, 4)
        Array.Resize(PMD.Main_Voltage, 4)

        Array.Copy(data, 3, PMD.Device_ID, 0, 6)
        Array.Copy(data, 9, PMD.Firmware_Version, 0, 4)
        Array.Copy(data, 13, PMD.Device_Name, 0, 8)
        PMD.Address = data(21)
        ' Level bytes are one-based: a bass byte of 7 becomes step 6, which IntToDB turns into 0
        ' dB. Volume is only shifted down by one.
        PMD.Volume = data(22) - 1
        PMD.Bass = Me.IntToDB(data(23) - 1)
        PMD.Treble = Me.IntToDB(data(24) - 1)
        Array.Copy(data, 25, buffer, 0, 4)
        PMD.Temperature = New String(System.Text.Encoding.ASCII.GetChars(buffer))

        Array.Copy(data, 29, PMD.Main_Voltage, 0, 4)
        Array.Copy(data, 33, PMD.V15_Voltage, 0, 4)

        PMD.Input_Signal = data(37)
        PMD.Output_Signal = data(38)
        ' Any nonzero fan-mode byte reads as "Auto" and zero as "Manual"; a fan-speed byte past
        ' the table is shown as its number.
        PMD.Fan_Mode = IIf(data(39), "Auto", "Manual")
        PMD.Fan_Speed = If(data(40) < FanSpeedStr.Length, FanSpeedStr(data(40)), data(40).ToString)
        PMD.Auto_Test = data(41)
        PMD.Amplifier_Failure = data(42)
        PMD.Change_over = data(43)
        PMD.Standby = data(44)

        DataParsed(headerdata, Category_Type.Power_Amplifier, PMD, False)
    End Sub

#End Region
#Region "Battery Charger"

    Public Structure Battery_Charger
        Public Device_ID As String
        Public Firmware_Version As String
        Public Device_Name As String
        Public Address As Integer
        Public DeviceState As Battery_Charger_States

        Public MainDC_Voltage As Decimal
        Public Battery_Voltage As Decimal

        Public Battery_Load As Decimal
        Public Battery_Charging As Decimal
    End Structure

    Public Enum Battery_Charger_States
        IDLE = 0
        MAIN_DC_IDLE = 16
        MAIN_DC_OK = 17
        MAIN_DC_FAIL = 18
        MAIN_DC_CHARGING = 19
        BATTERY_IDLE = 32
        BATTERY_CHARGING = 33
        BATTERY_CONNECTED = 34
        BATTERY_DISCONNECTED = 35
        BATTERY_POLARITY_OK = 36
        BATTERY_POLARITY_ERROR = 37
        BATTERY_BACKUP = 38
        BATTERY_LOW = 39
        BATTERY_LOW_DISCONNECTED = 40
        STANBY = 48
    End Enum

    ''' <summary>
    ''' Device strings occupy 3-20 and the address 21; bytes 22 and 23 are skipped and the state is
    ''' byte 24. Four 4-character numeric fields follow at 25, 29, 33 and 37, so 41 bytes are
    ''' needed. The second field goes to Battery_Load and the third to Battery_Voltage.
    ''' </summary>
    Private Sub Read_Battery_Charger(ByVal data As Byte(), ByVal headerdata As Header)
        If data.Length < 41 Then Return
        Dim battery = New Battery_Charger

        battery.Device_ID = Text.Encoding.ASCII.GetString(data, 3, 6)
        battery.Firmware_Version = Text.Encoding.ASCII.GetString(data, 9, 4)
        battery.Device_Name = Text.Encoding.ASCII.GetString(data, 13, 8)
        battery.Address = data(21)
        battery.DeviceState = data(24)

        ' The same char buffer is reused, each copy overwriting its first four characters. A field
        ' that does not parse leaves its value at 0, because TryParse sets the result to zero on
        ' failure.
        Dim strVolt = New Char(4) {}

        Array.Copy(data, 25, strVolt, 0, 4)
        Decimal.TryParse(strVolt, battery.MainDC_Voltage)

        Array.Copy(data, 29, strVolt, 0, 4)
        Decimal.TryParse(strVolt, battery.Battery_Load)

        Array.Copy(data, 33, strVolt, 0, 4)
        Decimal.TryParse(strVolt, battery.Battery_Voltage)

        Array.Copy(data, 37, strVolt, 0, 4)
        Decimal.TryParse(strVolt, battery.Battery_Charging)

        DataParsed(headerdata, Category_Type.Battery_Charger, battery, False)
    End Sub
#End Region

#Region "PMX Dongle"

    Public Structure PMX_Dongle
        Public Dongle_Key() As Char
        Public Firmware_Version() As Byte
    End Structure

    Private Sub Read_PMX_Dongle(ByVal datapacket As Byte())
        Dim PMXD = New PMX_Dongle
    End Sub

#End Region

    Public Enum PMX_Status
        Unkown
        PMX_Donngle_Connected
        PMX_Dongle_Not_Connected
        Ready
        High_Priority_Paging_In_Progress
        Low_Priority_Paging_In_Progress
        Siren_In_Progress
        Emergency_Paging_In_Progress
        Emergency_Messaging_In_Progress
        All_Call
        PMX_Messaging_In_Progress
        PMX_Paging_In_Progress
        PMX_Replay_In_Progress
        Incoming_Remote_Paging
        Schedule_In_Progress
    End Enum

#Region "Speaker Line Monitoring"
    Public Structure Speaker_Line_Monitoring
        Public Device_ID() As Char
        Public Firmware_Version() As Char
        Public Device_Name() As Char
        Public Address
        Public Auto_Timer
    End Structure

#End Region

    Public Structure Matrix
        Public Device_ID() As Char
        Public Firmware_Version() As Char
        Public Device_Name() As Char
        Public Address
        Public Real_Master
        Public Real_Slave
        Public Timeout
        Public First_Chime
        Public Second_Chime
        Public Channel_Source()
        Public Channel_Volume()
        Public Channel_Bass()
        Public Channel_Treble()
    End Structure

    Public Structure Decoder
        Public Device_ID() As Char
        Public Firmware_Version() As Char
        Public Device_Name() As Char
        Public Address
        Public Timeout
        Public Line_Or_Mic
        Public Master_Or_Slave
        Public Zone_ON_OFF

    End Structure

    Private Sub Read_Decoder(ByVal datapacket As Byte())
        Dim decd = New Decoder
    End Sub

    Public Structure Paging_Microphone
        Public Device_ID() As Char
        Public Firmware_Version() As Byte
        Public Device_Name() As Char
        Public Address
        Public Priority
        Public Timeout
        Public First_Chime
        Public Second_Chime
        Public Max_Zone
    End Structure

    Public Structure Program_Timer
        Public Firmware_Version() As Char
    End Structure

#Region "Program time 1801"

    Public Structure PT1801_SCHEDULE
        Public SCHEDULE As Byte
        Public CHANNEL As Byte
        Public STATE As Byte
        Public HOUR
        Public MIN
        Public SEC
        Public DAY
        Public MONTH
        Public YEAR
        Public DayOfWeek() As Boolean
    End Structure

    Public Structure PT1801
        Public Device_ID As String
        Public Firmware_Version As String
        Public Device_Name As String
        Public Address

        Public PT1801_Reserve_1

        Public SCHEDULE_LIST() As PT1801_SCHEDULE
    End Structure

    ''' <summary>
    ''' Fields are read in sequence from index 3. The 6 + 4 + 8 characters and the address byte
    ''' bring the position to 22. Ten schedules of 9 value bytes plus 7 weekday flags then take 160
    ''' bytes, ending at 182, which is the minimum length checked.
    ''' </summary>
    Private Sub Read_PT1801(ByVal datapacket As Byte(), headerdata As Header)
        If datapacket.Length < 182 Then Return
        Dim stream = New MemoryStream(datapacket)
        Dim PT18 = New PT1801
        Dim buffer(100) As Byte

        stream.Position = 3

        stream.Read(buffer, 0, 6)
        PT18.Device_ID = Text.Encoding.ASCII.GetString(buffer, 0, 6)

        stream.Read(buffer, 0, 4)
        PT18.Firmware_Version = Text.Encoding.ASCII.GetString(buffer, 0, 4)

        stream.Read(buffer, 0, 8)
        PT18.Device_Name = Text.Encoding.ASCII.GetString(buffer, 0, 8)

        PT18.Address = stream.ReadByte

        Array.Resize(PT18.SCHEDULE_LIST, 10)

        For i As Integer = 0 To 9
            PT18.SCHEDULE_LIST(i).SCHEDULE = stream.ReadByte
            PT18.SCHEDULE_LIST(i).CHANNEL = stream.ReadByte
            PT18.SCHEDULE_LIST(i).STATE = stream.ReadByte
            PT18.SCHEDULE_LIST(i).HOUR = stream.ReadByte
            PT18.SCHEDULE_LIST(i).MIN = stream.ReadByte
            PT18.SCHEDULE_LIST(i).SEC = stream.ReadByte
            PT18.SCHEDULE_LIST(i).DAY = stream.ReadByte
            PT18.SCHEDULE_LIST(i).MONTH = stream.ReadByte
            PT18.SCHEDULE_LIST(i).YEAR = stream.ReadByte

            Array.Resize(PT18.SCHEDULE_LIST(i).DayOfWeek, 7)
            For v As Integer = 0 To 6
                ' Any nonzero flag byte counts as True.
                PT18.SCHEDULE_LIST(i).DayOfWeek(v) = CBool(stream.ReadByte)
            Next

        Next

        DataParsed(headerdata, Category_Type.Program_Timer_PT1801, PT18, False)
    End Sub

#End Region

#End Region

#Region "Temporary Data Lib"

    ''' <summary>
    ''' Wraps a result and raises OnParsed. When a form was given and the caller is on another
    ''' thread, BeginInvoke queues ProcessData and returns at once, so the handler runs later on the
    ''' UI thread. Otherwise the event fires before DataParsed returns.
    ''' </summary>
    Public Sub DataParsed(ByVal headerdata As Header,
                           ByVal device As Category_Type,
                           ByVal data As Object,
                           Optional ByVal RAW_FLAG As Boolean = False)
        Dim ParsedData = New AMP_PARSED With {.data = data, .device = device, .header = headerdata, .raw_data = RAW_FLAG}
        If Not CForm Is Nothing Then
            If CForm.InvokeRequired Then CForm.BeginInvoke(New ProcessDataDelegate(AddressOf ProcessData), ParsedData) Else ProcessData(ParsedData)
        Else
            ProcessData(ParsedData)
        End If
    End Sub

    ''' <summary>
    ''' data holds a decoded structure when raw_data is False, or the raw data bytes when True, as
    ''' MR_DATA_PROCESS supplies them.
    ''' </summary>
    Public Structure AMP_PARSED
        Dim header As Header
        Dim device As Category_Type
        Dim data
        Dim raw_data As Boolean
    End Structure

#End Region

    Private Bus_Property As bus_state

    ''' <summary>
    ''' Plain storage for the bus state; no other member of this class reads or changes it.
    ''' </summary>
    Public Property Bus_Status() As bus_state
        Get
            Return Bus_Property
        End Get
        Set(ByVal value As bus_state)
            Bus_Property = value
        End Set
    End Property
End Class
