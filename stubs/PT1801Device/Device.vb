' Stand-in for a PT1801 program timer on a serial line (the device itself can't be had here).
' It acts as one timer at the address it is given (default 0, shown as 1): it holds 255 schedule
' slots of 16 bytes (slot, channel, state, hour, minute, second, day, month, two-digit year and
' seven day flags), all SKIP with zero fields at start, answers info reads page by page from what
' it holds, stores schedule writes, and prints a line for each frame it takes.
' Usage: PT1801Device <port> [address]
Imports System.IO.Ports
Imports System.Text

Module Device

    Const Category As Byte = &H54
    Const Model As String = "PT1801"
    Const Firmware As String = "0102"
    Const DeviceName As String = "TIMER 01"

    ReadOnly Slots(255)() As Byte
    Dim Address As Byte

    Sub Main(args As String())
        Address = If(args.Length > 1, CByte(args(1)), CByte(0))
        For i As Integer = 1 To 255
            Slots(i) = New Byte(15) {}
            Slots(i)(0) = CByte(i)
        Next
        Dim port As New SerialPort(args(0), 19200)
        port.Open()
        port.DiscardInBuffer()
        Console.WriteLine("PT1801 stand-in at address {0} on {1}", Address, args(0))
        Dim line As IO.Stream = port.BaseStream
        Do
            Dim frame As Byte() = ReadFrame(line)
            If frame IsNot Nothing Then Answer(frame, line)
        Loop
    End Sub

    ' A frame: 'A', destination category and address, source category and address, data length,
    ' data, XOR of the data, CR. Returns the five header bytes after 'A' followed by the data, or
    ' Nothing for a frame that fails its checksum or end byte.
    Function ReadFrame(line As IO.Stream) As Byte()
        Do
        Loop Until ReadByte(line) = &H41
        Dim header(4) As Byte
        For i As Integer = 0 To 4
            header(i) = ReadByte(line)
        Next
        Dim frame(4 + header(4)) As Byte
        Array.Copy(header, frame, 5)
        Dim sum As Byte = 0
        For i As Integer = 5 To frame.Length - 1
            frame(i) = ReadByte(line)
            sum = sum Xor frame(i)
        Next
        If ReadByte(line) <> sum OrElse ReadByte(line) <> 13 Then
            Console.WriteLine("Dropped a frame with a bad checksum or end byte")
            Return Nothing
        End If
        Return frame
    End Function

    Function ReadByte(line As IO.Stream) As Byte
        Dim b As Integer = line.ReadByte()
        If b < 0 Then Throw New IO.EndOfStreamException()
        Return CByte(b)
    End Function

    Sub Answer(frame As Byte(), line As IO.Stream)
        Dim toCategory As Byte = frame(0), toAddress As Byte = frame(1)
        Dim data As Byte() = frame.Skip(5).ToArray()
        If toCategory <> Category OrElse data.Length < 3 OrElse data(1) <> Category Then
            Console.WriteLine("Ignored a frame for category {0:X2} address {1}", toCategory, toAddress)
        ElseIf data(0) = &H23 AndAlso data.Length >= 4 AndAlso (toAddress = Address OrElse toAddress = &HFF) Then
            Dim page As Integer = data(3)
            Console.WriteLine("Info read of page {0}", page)
            Send(line, frame(2), frame(3), InfoPage(page))
        ElseIf data(0) = &H24 AndAlso data(2) = 0 AndAlso data.Length = 19 AndAlso toAddress = Address Then
            Dim slot As Integer = data(3)
            If slot >= 1 AndAlso slot <= 255 Then
                Array.Copy(data, 3, Slots(slot), 0, 16)
                Console.WriteLine("Stored slot {0}: {1}", slot, Describe(Slots(slot)))
            Else
                Console.WriteLine("Ignored a write to slot {0}", slot)
            End If
        Else
            Console.WriteLine("Ignored command {0:X2} for address {1}", data(0), toAddress)
        End If
    End Sub

    ' Command 0x24, the category, one more byte, model, firmware, name, address, then the ten slots
    ' of the page (pages count from 1; a slot past 255 reads as zeros).
    Function InfoPage(page As Integer) As Byte()
        Dim data As New List(Of Byte) From {&H24, Category, 1}
        data.AddRange(Encoding.ASCII.GetBytes(Model & Firmware & DeviceName))
        data.Add(Address)
        For i As Integer = 1 To 10
            Dim slot As Integer = (page - 1) * 10 + i
            data.AddRange(If(slot >= 1 AndAlso slot <= 255, Slots(slot), New Byte(15) {}))
        Next
        Return data.ToArray()
    End Function

    Sub Send(line As IO.Stream, toCategory As Byte, toAddress As Byte, data As Byte())
        Dim frame As New List(Of Byte) From {&H41, toCategory, toAddress, Category, Address, CByte(data.Length)}
        frame.AddRange(data)
        frame.Add(data.Aggregate(CByte(0), Function(sum, b) sum Xor b))
        frame.Add(13)
        line.Write(frame.ToArray(), 0, frame.Count)
        line.Flush()
    End Sub

    Function Describe(slot As Byte()) As String
        Dim days As String = String.Concat(slot.Skip(9).Select(Function(d) If(d <> 0, "1", "0")))
        Return String.Format("channel {0} state {1} time {2:00}:{3:00}:{4:00} date {5:00}/{6:00}/{7:00} days {8}",
                             slot(1), slot(2), slot(3), slot(4), slot(5), slot(6), slot(7), slot(8), days)
    End Function

End Module
