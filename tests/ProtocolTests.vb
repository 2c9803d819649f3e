' The AMP frame rules the program rests on: the builders' layout and checksums, and the byte parser.
Public Class ProtocolTests

    ''' <summary>
    ''' Holds each frame the builders send, in call order, as its own array.
    ''' </summary>
    Private ReadOnly Sent As New List(Of Byte())
    Private ReadOnly Amp As New AMP_IP(Nothing, False)
    Private ReadOnly Target As New AMP_IP.Header With {
        .Destination_Category = AMP_IP.Category_Type.Program_Timer_PT1801, .Destination_Address = AMP_IP.Address_Type.Module_1,
        .Source_Category = AMP_IP.Category_Type.General, .Source_Address = AMP_IP.Address_Type.Standard}

    Public Sub New()
        ' Copies just the offset and length slice, so a builder sending part of a larger buffer is
        ' compared exactly.
        Amp.IO_Send = Sub(data, offset, length) Sent.Add(data.Skip(offset).Take(length).ToArray())
    End Sub

    ''' <summary>
    ''' Expected frame: header, one length byte counting only the data, the data, the XOR of the
    ''' data bytes, then 13; for data {&amp;H33, 1} the length is 2 and the checksum &amp;H32.
    ''' </summary>
    Private Shared Function Frame(header As Byte(), data As Byte()) As Byte()
        Return header.Concat({CByte(data.Length)}).Concat(data).Concat({data.Aggregate(CByte(0), Function(a, b) a Xor b), CByte(13)}).ToArray()
    End Function

    Private ReadOnly Head As Byte() = {&H41, &H54, 0, &H47, &HFF}

    <Fact>
    Public Sub FrameBuildersLayOutHeaderLengthDataChecksumAndEnd()
        Amp.Send(Target, AMP_IP.packet_lib.Acknowledge)
        Amp.Send(Target, AMP_IP.Peripheral.Peripheral_Enable, AMP_IP.IOType.Audio_Relay)
        ' Two IO types give two frames, Sent(2) and Sent(3), so every later call's frame sits one
        ' index further on.
        Amp.Send(Target, AMP_IP.Peripheral.Peripheral_Disable, AMP_IP.IOType.Audio_Relay_LED, AMP_IP.IOType.Dongle_Ready_LED)
        Amp.Get_Device_Info(Target, AMP_IP.Packet_Type.Remote_Info_Read, AMP_IP.Category_Type.Power_Amplifier)
        Amp.Get_Device_Info_PT1801(Target, AMP_IP.Packet_Type.Remote_Info_Read, AMP_IP.Category_Type.Program_Timer_PT1801, 7)
        ' In the expected frame the sixteen flags become the last two bytes, eight per byte with
        ' the lowest index in the lowest bit: flag 0 gives 1 in the first, flag 9 gives 2 in the
        ' second.
        Amp.Send(Target, AMP_IP.Packet_Type.Remote_Mic_Enable, AMP_IP.Remote_Mic_Type.PD2800, 2, Enumerable.Range(0, 16).Select(Function(i) i = 0 OrElse i = 9).ToArray())
        Amp.MR_SEND(Nothing, 3, AMP_IP.MRCOMMANDS.MR_TRIGGER_REQ, 5)
        Amp.Send(Target, AMP_IP.Packet_Type.Remote_Mic_Disable, AMP_IP.Remote_Mic_Type.PD2800, 2, Enumerable.Range(0, 16).Select(Function(i) i = 0 OrElse i = 9).ToArray())

        Assert.Equal(Frame(Head, {8, &H41, 0}), Sent(0))
        Assert.Equal(Frame(Head, {&H32, &H10}), Sent(1))
        Assert.Equal(Frame(Head, {&H33, 1}), Sent(2))
        Assert.Equal(Frame(Head, {&H33, 2}), Sent(3))
        Assert.Equal(Frame(Head, {&H23, &H41, 1}), Sent(4))
        Assert.Equal(Frame(Head, {&H23, &H54, 1, 7}), Sent(5))
        Assert.Equal(Frame(Head, {&H21, 1, 2, 1, 2}), Sent(6))
        ' MR_SEND gets no header and is expected to build its own, carrying the 3 passed in.
        Assert.Equal(Frame({&H41, &H6D, 3, &H47, &HFF}, {&H40, 2, 5}), Sent(7))
        Assert.Equal(Frame(Head, {&H22, 1, 2, 1, 2}), Sent(8))
        ' These builders return their frame instead of sending it.
        Assert.Equal(Frame(Head, {&H20, 1, 2}), Amp.Remote_Setting(Target, {1, 2}))
        Assert.Equal(Frame(Head, {&H40, 2, 1}), Amp.MR_TRIGGER(Target, 1))
        Assert.Equal(Frame(Head, {&H40, 0}), Amp.MR_SYNC(Target))
    End Sub

    ''' <summary>
    ''' A reply as the device frames it: three leading bytes, the 18-character text the parser
    ''' splits into ID, firmware and name, the address, then one 16-byte record per slot; ten slots
    ''' give 182 data bytes and a 190-byte frame.
    ''' </summary>
    Private Shared Function InfoReply(address As Byte, slots As IEnumerable(Of Byte())) As Byte()
        Dim data As New List(Of Byte) From {&H24, &H54, 1}
        data.AddRange(Text.Encoding.ASCII.GetBytes("PT18010102TIMER 01"))
        data.Add(address)
        For Each slot As Byte() In slots
            data.AddRange(slot)
        Next
        Return Frame({&H41, &H47, &HFF, &H54, address}, data.ToArray())
    End Function

    ''' <summary>
    ''' One slot record: number, channel, state, hour, minute, second, day, month, two-digit year,
    ''' then seven day flags.
    ''' </summary>
    Friend Shared Function SlotBytes(n As Integer) As Byte()
        Return {CByte(n), 2, 1, 13, 45, 30, 24, 12, 26, 1, 0, 0, 0, 0, 0, 1}
    End Function

    <Fact>
    Public Sub ParserJoinsASplitInfoReplyAndReadsThePT1801Fields()
        Dim parsed As New List(Of AMP_IP.AMP_PARSED)
        AddHandler Amp.OnParsed, Sub(p) parsed.Add(p)
        ' A stray leading byte makes 191 bytes, fed as 7, 100 and the last 84, so no single write
        ' holds the whole frame.
        Dim reply As Byte() = {CByte(&H99)}.Concat(InfoReply(4, Enumerable.Range(11, 10).Select(AddressOf SlotBytes))).ToArray()
        Amp.Write(reply.Take(7).ToArray())
        Amp.Write(reply.Skip(7).Take(100).ToArray())
        Assert.Empty(parsed)
        Amp.Write(reply.Skip(107).ToArray())

        Dim info = CType(Assert.Single(parsed).data, AMP_IP.PT1801)
        Assert.Equal(AMP_IP.Category_Type.Program_Timer_PT1801, parsed(0).device)
        Assert.Equal(CType(4, AMP_IP.Address_Type), parsed(0).header.Source_Address)
        Assert.Equal({"PT1801", "0102", "TIMER 01"}, {info.Device_ID, info.Firmware_Version, info.Device_Name})
        Assert.Equal(4, CInt(info.Address))
        ' The tenth record, built from 20.
        Dim last As AMP_IP.PT1801_SCHEDULE = info.SCHEDULE_LIST(9)
        Assert.Equal({20, 2, 1, 13, 45, 30, 24, 12, 26}, New Integer() {last.SCHEDULE, last.CHANNEL, last.STATE, last.HOUR, last.MIN, last.SEC, last.DAY, last.MONTH, last.YEAR})
        Assert.Equal({True, False, False, False, False, False, True}, last.DayOfWeek)
    End Sub

    <Fact>
    Public Sub ParserDropsBadChecksumsZeroLengthAndShortFramesAndRecovers()
        Dim parsed As New List(Of AMP_IP.AMP_PARSED)
        AddHandler Amp.OnParsed, Sub(p) parsed.Add(p)
        Dim good As Byte() = InfoReply(0, Enumerable.Range(1, 10).Select(AddressOf SlotBytes))
        Dim bad As Byte() = CType(good.Clone(), Byte())
        ' Flips one bit of the checksum, the byte before the closing 13.
        bad(bad.Length - 2) = CByte(bad(bad.Length - 2) Xor 1)
        Amp.Write(bad)
        ' A frame whose length byte is 0.
        Amp.Write({&H41, &H47, &HFF, &H54, 0, 0, &H41, &H0D})
        ' Nine slots leave the data 16 bytes short of a full info reply.
        Amp.Write(InfoReply(0, Enumerable.Range(1, 9).Select(AddressOf SlotBytes)))
        Assert.Empty(parsed)
        ' The good frame after all three still parses, so dropped input does not jam the parser.
        Amp.Write(good)
        Assert.Single(parsed)
    End Sub

End Class
