' Stand-in for a panel meter, reached over a serial line (Modbus RTU on standard input and output,
' e.g. behind a socat pseudo terminal) or over a USB drive (the request/reply file MODCOMM.bin in a
' folder). It holds a store of 16-bit registers, filled from a meter type's default file, and
' really keeps what is written to it.
'
'   MeterSim <default-file.dft> [--addr N] [--dump <file>] [--password N]   serial: Modbus RTU on stdin/stdout
'   MeterSim <default-file.dft> --usb <folder> [--dump <file>] [--password N] USB: answers <folder>/MODCOMM.bin
'
' Function 3 reads (0 for a register never set), function 16 writes, exception 1 for any other
' function. Writing 0xFF00 to register 9000 reloads the default file and moves the meter to
' address 247. --dump rewrites <file> with "register=value" lines (decimal) at start and after
' every write. Messages go to standard error only.
'
' The five passwords (PassWord1, 2, 3, Tot, GTot: a Single each, low word first, from register
' 121) are kept apart from the registers, as the meter's front panel sets them; --password N sets
' all five to N. A set password reads as 1 (its first byte nonzero), never as its value; a write
' to it of another value than its own or that 1 is refused with exception 3. A password not set
' takes what is written. The batch state (Batch Stop, 2021) reads 8, stopped, at start and after
' Batch Stop is written, and 1, running, after Batch Start (2020).

Imports System.Collections.Concurrent
Imports System.Linq
Imports System.Threading

Module MeterSim

    ''' <summary>One record of a default file, as the program writes it with FilePut.</summary>
    Public Structure MV_DATA
        Dim Register As Integer
        Dim StrValue As String
        Dim ByteValue() As Byte
    End Structure

    Const RESET_REGISTER As Integer = 9000
    Const RESET_VALUE As Integer = &HFF00
    Const FACTORY_ADDRESS As Integer = 247
    Const USB_FILE_NAME As String = "MODCOMM.bin"
    Const USB_BUF_SIZE As Integer = 2033
    Const USB_STATUS_INDEX As Integer = 2
    Const USB_COUNT_INDEX As Integer = 32
    Const USB_DATA_INDEX As Integer = 35
    Const USB_ANSWERED As Byte = 1
    Const USB_ERROR As Byte = 32
    Const SERIAL_GAP_MS As Integer = 100
    Const USB_POLL_MS As Integer = 50
    Const PASSWORD_REGISTER As Integer = 121
    Const PASSWORD_COUNT As Integer = 5
    Const PASSWORD_SET_MARK As UInteger = 1
    Const BATCH_START_REGISTER As Integer = 2020
    Const BATCH_STOP_REGISTER As Integer = 2021
    Const BATCH_STOPPED As UShort = 8
    Const BATCH_RUNNING As UShort = 1

    Private Registers As New SortedDictionary(Of Integer, UShort)
    Private DefaultFile As String = ""
    Private DumpFile As String = ""
    Private MeterAddress As Integer = 1
    Private ResetPending As Boolean = False
    ' Each password as the two words of its Single, low word first; 0 = not set.
    Private Passwords(PASSWORD_COUNT - 1) As UInteger

    Function Main(ByVal args() As String) As Integer
        Dim usbFolder As String = ""
        Dim i As Integer = 0

        Do While i < args.Length
            Select Case args(i)
                Case "--addr"
                    i += 1
                    If i >= args.Length OrElse Not Integer.TryParse(args(i), MeterAddress) OrElse MeterAddress < 1 OrElse MeterAddress > 247 Then
                        Return usage()
                    End If
                Case "--dump"
                    i += 1
                    If i >= args.Length Then Return usage()
                    DumpFile = args(i)
                Case "--usb"
                    i += 1
                    If i >= args.Length Then Return usage()
                    usbFolder = args(i)
                Case "--password"
                    i += 1
                    Dim password As Single
                    If i >= args.Length OrElse Not Single.TryParse(args(i), Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, password) Then Return usage()
                    For k As Integer = 0 To PASSWORD_COUNT - 1
                        Passwords(k) = BitConverter.ToUInt32(BitConverter.GetBytes(password), 0)
                    Next
                Case Else
                    If args(i).StartsWith("--") OrElse DefaultFile <> "" Then Return usage()
                    DefaultFile = args(i)
            End Select
            i += 1
        Loop
        If DefaultFile = "" Then Return usage()

        Try
            load_defaults()
        Catch ex As Exception
            log("cannot read default file " & DefaultFile & ": " & ex.Message)
            Return 1
        End Try
        write_dump()

        If usbFolder <> "" Then
            log("USB meter on " & Path.Combine(usbFolder, USB_FILE_NAME) & ", " & Registers.Count & " registers")
            run_usb(usbFolder)
        Else
            log("serial meter at address " & MeterAddress & ", " & Registers.Count & " registers")
            run_serial()
        End If
        Return 0
    End Function

    Private Function usage() As Integer
        log("usage: MeterSim <default-file.dft> [--addr N] [--usb <folder>] [--dump <file>] [--password N]")
        Return 2
    End Function

    Private Sub log(ByVal text As String)
        Console.Error.WriteLine("MeterSim: " & text)
        Console.Error.Flush()
    End Sub

#Region "Register store"

    ''' <summary>
    ''' Fills the store from the default file: an Integer count, then MV_DATA records up to the end
    ''' of the file. ByteValue is little-endian: bytes 0-1 give the word at Register, bytes 2-3 the
    ''' word at Register+1. A 2-character StrValue with ByteValue(0) and (1) zero is a text word.
    ''' Records are taken in ascending Register order, so a record at Register+1 wins.
    ''' </summary>
    Private Sub load_defaults()
        Dim records As New List(Of MV_DATA)
        Dim count As Integer
        Dim fileNumber As Integer = FreeFile()

        ' Binary mode would make an empty file where there is none.
        If Not File.Exists(DefaultFile) Then Throw New FileNotFoundException("no such file")
        FileOpen(fileNumber, DefaultFile, OpenMode.Binary, OpenAccess.Read, OpenShare.Shared)
        Try
            FileGet(fileNumber, count)
            Do While Seek(fileNumber) <= LOF(fileNumber)
                Dim record As New MV_DATA
                Try
                    FileGet(fileNumber, record)
                Catch ex As Exception
                    ' As the program's own loader does, keep the records read before a broken one.
                    log("default file: stopped at a broken record: " & ex.Message)
                    Exit Do
                End Try
                records.Add(record)
            Loop
        Finally
            FileClose(fileNumber)
        End Try

        Registers.Clear()
        ' OrderBy is a stable sort: records with the same register keep their file order.
        For Each record In records.OrderBy(Function(r) r.Register)
            Dim reg As Integer = record.Register
            If reg < 0 OrElse reg > 65535 Then Continue For
            Dim bytes() As Byte = If(record.ByteValue, New Byte() {})
            Dim text As String = record.StrValue
            If text IsNot Nothing AndAlso text.Length = 2 AndAlso byte_at(bytes, 0) = 0 AndAlso byte_at(bytes, 1) = 0 Then
                Registers(reg) = CUShort(((AscW(text(0)) And &HFF) << 8) Or (AscW(text(1)) And &HFF))
            Else
                Registers(reg) = CUShort(byte_at(bytes, 0) Or (byte_at(bytes, 1) << 8))
                If bytes.Length > 2 AndAlso reg < 65535 Then
                    Registers(reg + 1) = CUShort(byte_at(bytes, 2) Or (byte_at(bytes, 3) << 8))
                End If
            End If
        Next
        Registers(BATCH_STOP_REGISTER) = BATCH_STOPPED
    End Sub

    Private Function byte_at(ByVal bytes() As Byte, ByVal index As Integer) As Integer
        If index < bytes.Length Then Return bytes(index)
        Return 0
    End Function

    Private Function read_register(ByVal reg As Integer) As UShort
        Dim value As UShort = 0
        Dim slot As Integer = password_slot(reg)
        If slot >= 0 Then
            ' A set password shows only that it is set: 1 in its low word.
            If Passwords(slot) <> 0 AndAlso (reg - PASSWORD_REGISTER) Mod 2 = 0 Then Return CUShort(PASSWORD_SET_MARK)
            Return 0
        End If
        Registers.TryGetValue(reg, value)
        Return value
    End Function

    ''' <summary>The password (0 to 4) a register belongs to, or -1.</summary>
    Private Function password_slot(ByVal reg As Integer) As Integer
        If reg < PASSWORD_REGISTER OrElse reg >= PASSWORD_REGISTER + 2 * PASSWORD_COUNT Then Return -1
        Return (reg - PASSWORD_REGISTER) \ 2
    End Function

    ''' <summary>Rewrites the dump file (if any) with one "register=value" line per register held.</summary>
    Private Sub write_dump()
        If DumpFile = "" Then Return
        Dim lines As New List(Of String)
        For Each pair In Registers
            lines.Add(pair.Key.ToString() & "=" & pair.Value.ToString())
        Next
        ' Written beside the target and renamed over it, so a reader never sees half a file.
        Dim temp As String = DumpFile & ".tmp"
        File.WriteAllLines(temp, lines.ToArray())
        If File.Exists(DumpFile) Then
            File.Replace(temp, DumpFile, Nothing)
        Else
            File.Move(temp, DumpFile)
        End If
    End Sub

    Private Sub factory_reset()
        ResetPending = False
        load_defaults()
        MeterAddress = FACTORY_ADDRESS
        write_dump()
        log("factory defaults loaded, address now " & MeterAddress)
    End Sub

#End Region

#Region "Modbus"

    ''' <summary>
    ''' Answers one Modbus PDU (function code first, no address or CRC) and returns the reply PDU:
    ''' [3][bytes][words], [16][start][qty] or [fc+0x80][exception code].
    ''' </summary>
    Private Function answer_pdu(ByVal pdu() As Byte) As Byte()
        Dim fc As Integer = pdu(0)
        If fc <> 3 AndAlso fc <> 16 Then Return exception_reply(fc, 1)
        If pdu.Length < 5 Then Return exception_reply(fc, 3)

        Dim start As Integer = (CInt(pdu(1)) << 8) Or pdu(2)
        Dim qty As Integer = (CInt(pdu(3)) << 8) Or pdu(4)

        If fc = 3 Then
            If qty < 1 OrElse qty > 125 Then Return exception_reply(fc, 3)
            If start + qty > 65536 Then Return exception_reply(fc, 2)
            Dim reply(1 + 2 * qty) As Byte
            reply(0) = 3
            reply(1) = CByte(2 * qty)
            For i As Integer = 0 To qty - 1
                Dim value As UShort = read_register(start + i)
                reply(2 + 2 * i) = CByte(value >> 8)
                reply(3 + 2 * i) = CByte(value And &HFF)
            Next
            Return reply
        End If

        ' Function 16: [16][start][qty][byte count][data]. A write of 0 registers is echoed.
        If pdu.Length < 6 Then Return exception_reply(fc, 3)
        Dim byteCount As Integer = pdu(5)
        If qty > 123 OrElse byteCount <> 2 * qty OrElse pdu.Length < 6 + byteCount Then Return exception_reply(fc, 3)
        If start + qty > 65536 Then Return exception_reply(fc, 2)
        ' The passwords the write holds whole; a set one takes only itself or its mark.
        Dim written As New Dictionary(Of Integer, UInteger)
        For i As Integer = 0 To qty - 2
            Dim slot As Integer = password_slot(start + i)
            If slot >= 0 AndAlso (start + i - PASSWORD_REGISTER) Mod 2 = 0 Then
                Dim value As UInteger = ((CUInt(pdu(8 + 2 * i)) << 8) Or pdu(9 + 2 * i)) << 16 Or (CUInt(pdu(6 + 2 * i)) << 8) Or pdu(7 + 2 * i)
                If Passwords(slot) <> 0 AndAlso value <> Passwords(slot) AndAlso value <> PASSWORD_SET_MARK Then Return exception_reply(fc, 3)
                written(slot) = value
            End If
        Next
        For Each pair In written
            If Passwords(pair.Key) = 0 Then Passwords(pair.Key) = pair.Value
        Next
        For i As Integer = 0 To qty - 1
            Dim value As Integer = (CInt(pdu(6 + 2 * i)) << 8) Or pdu(7 + 2 * i)
            If password_slot(start + i) >= 0 Then Continue For
            Registers(start + i) = CUShort(value)
            If start + i = RESET_REGISTER AndAlso value = RESET_VALUE Then ResetPending = True
            If start + i = BATCH_STOP_REGISTER Then Registers(start + i) = BATCH_STOPPED
            If start + i = BATCH_START_REGISTER Then Registers(BATCH_STOP_REGISTER) = BATCH_RUNNING
        Next
        write_dump()
        Return New Byte() {16, pdu(1), pdu(2), pdu(3), pdu(4)}
    End Function

    Private Function exception_reply(ByVal fc As Integer, ByVal code As Byte) As Byte()
        Return New Byte() {CByte((fc Or &H80) And &HFF), code}
    End Function

    ''' <summary>CRC-16/Modbus (polynomial 0xA001 reflected, start 0xFFFF).</summary>
    Private Function crc16(ByVal data As IList(Of Byte), ByVal count As Integer) As Integer
        Dim crc As Integer = &HFFFF
        For i As Integer = 0 To count - 1
            crc = crc Xor data(i)
            For bit As Integer = 1 To 8
                If (crc And 1) <> 0 Then
                    crc = (crc >> 1) Xor &HA001
                Else
                    crc >>= 1
                End If
            Next
        Next
        Return crc
    End Function

#End Region

#Region "Serial (Modbus RTU on standard input and output)"

    Private Sub run_serial()
        Dim input As Stream = Console.OpenStandardInput()
        Dim output As Stream = Console.OpenStandardOutput()
        Dim chunks As New BlockingCollection(Of Byte())
        Dim pending As New List(Of Byte)

        ' A reader thread lets the main loop notice a silent gap on the line (as a meter would
        ' after 3.5 characters): an incomplete frame that sits through a gap is not a frame.
        Dim reader As New Thread(
            Sub()
                Dim buffer(511) As Byte
                Try
                    Do
                        Dim n As Integer = input.Read(buffer, 0, buffer.Length)
                        If n <= 0 Then Exit Do
                        Dim chunk(n - 1) As Byte
                        Array.Copy(buffer, chunk, n)
                        chunks.Add(chunk)
                    Loop
                Catch ex As IOException
                End Try
                chunks.CompleteAdding()
            End Sub)
        reader.IsBackground = True
        reader.Start()

        Do
            Dim chunk() As Byte = Nothing
            If chunks.TryTake(chunk, SERIAL_GAP_MS) Then
                pending.AddRange(chunk)
                take_frames(pending, output, False)
            ElseIf chunks.IsCompleted Then
                Exit Do
            ElseIf pending.Count > 0 Then
                take_frames(pending, output, True)
            End If
        Loop
        log("input closed")
    End Sub

    ''' <summary>
    ''' Bytes needed for the frame at the head of the buffer, judged by its function code
    ''' (16 and 15 carry a byte count at offset 6), or -1 when too few bytes are there to tell.
    ''' </summary>
    Private Function frame_length(ByVal buffer As List(Of Byte)) As Integer
        If buffer.Count < 2 Then Return -1
        Dim fc As Integer = buffer(1)
        If fc = 16 OrElse fc = 15 Then
            If buffer.Count < 7 Then Return -1
            Return 9 + buffer(6)
        End If
        Return 8
    End Function

    ''' <summary>
    ''' Answers every complete frame in the buffer. A bad CRC drops one byte to resync. After a
    ''' gap (afterGap) the incomplete rest is dropped byte by byte, still looking for frames in it.
    ''' </summary>
    Private Sub take_frames(ByVal buffer As List(Of Byte), ByVal output As Stream, ByVal afterGap As Boolean)
        Do
            Do While buffer.Count > 0
                Dim length As Integer = frame_length(buffer)
                If length < 0 OrElse buffer.Count < length Then Exit Do
                Dim crc As Integer = crc16(buffer, length - 2)
                If buffer(length - 2) = (crc And &HFF) AndAlso buffer(length - 1) = (crc >> 8) Then
                    answer_frame(buffer.GetRange(0, length).ToArray(), output)
                    buffer.RemoveRange(0, length)
                Else
                    buffer.RemoveAt(0)
                End If
            Loop
            If Not afterGap OrElse buffer.Count = 0 Then Exit Do
            buffer.RemoveAt(0)
        Loop
    End Sub

    Private Sub answer_frame(ByVal frame() As Byte, ByVal output As Stream)
        Dim address As Integer = frame(0)
        ' Another meter's frame gets no reply; address 0 (broadcast) is carried out without one.
        If address <> MeterAddress AndAlso address <> 0 Then Return

        Dim pdu(frame.Length - 4) As Byte
        Array.Copy(frame, 1, pdu, 0, pdu.Length)
        Dim reply() As Byte = answer_pdu(pdu)

        If address <> 0 Then
            Dim out(reply.Length + 2) As Byte
            out(0) = CByte(address)
            Array.Copy(reply, 0, out, 1, reply.Length)
            Dim crc As Integer = crc16(out, reply.Length + 1)
            out(reply.Length + 1) = CByte(crc And &HFF)
            out(reply.Length + 2) = CByte(crc >> 8)
            output.Write(out, 0, out.Length)
            output.Flush()
        End If

        If ResetPending Then factory_reset()
    End Sub

#End Region

#Region "USB (request/reply file)"

    ''' <summary>
    ''' Polls MODCOMM.bin in the folder. The file holds [2] status (0 = waiting for the meter,
    ''' 1-31 = answered, 32+ = error), [32-33] packet count (low byte first), [34] address and
    ''' from [35] the packets: Modbus PDUs without address or CRC. The USB link reaches one meter
    ''' only, so the address byte is not checked.
    ''' </summary>
    Private Sub run_usb(ByVal folder As String)
        Dim fileName As String = Path.Combine(folder, USB_FILE_NAME)

        ' The meter's drive always has the file; a fresh one holds nothing to answer.
        If Not File.Exists(fileName) Then
            Dim blank(USB_BUF_SIZE - 1) As Byte
            blank(USB_STATUS_INDEX) = USB_ANSWERED
            File.WriteAllBytes(fileName, blank)
        End If

        Do
            Try
                answer_usb_file(fileName)
            Catch ex As IOException
                ' The program may be rewriting or holding the file: try again at the next poll.
            Catch ex As UnauthorizedAccessException
            End Try
            Thread.Sleep(USB_POLL_MS)
        Loop
    End Sub

    Private Sub answer_usb_file(ByVal fileName As String)
        Using stream As New FileStream(fileName, FileMode.Open, FileAccess.ReadWrite, FileShare.ReadWrite)
            Dim length As Integer = CInt(stream.Length)
            If length < USB_DATA_INDEX Then Return
            Dim buf(length - 1) As Byte
            Dim got As Integer = 0
            Do While got < length
                Dim n As Integer = stream.Read(buf, got, length - got)
                If n <= 0 Then Return
                got += n
            Loop
            If buf(USB_STATUS_INDEX) <> 0 Then Return

            ' Cut the packets out first; only a request that is all there gets carried out.
            Dim count As Integer = buf(USB_COUNT_INDEX) Or (CInt(buf(USB_COUNT_INDEX + 1)) << 8)
            Dim packets As New List(Of Byte())
            Dim index As Integer = USB_DATA_INDEX
            Dim complete As Boolean = True
            For i As Integer = 0 To count - 1
                If index >= length Then complete = False : Exit For
                Dim fc As Integer = buf(index)
                Dim packetLength As Integer
                If fc = 3 Then
                    packetLength = 5
                ElseIf fc = 16 Then
                    If index + 6 > length Then complete = False : Exit For
                    packetLength = 6 + buf(index + 5)
                Else
                    ' Unknown function: its length can't be told, so it is the last one answered.
                    packets.Add(New Byte() {CByte(fc)})
                    Exit For
                End If
                If index + packetLength > length Then complete = False : Exit For
                Dim packet(packetLength - 1) As Byte
                Array.Copy(buf, index, packet, 0, packetLength)
                packets.Add(packet)
                index += packetLength
            Next

            Dim status As Byte = USB_ANSWERED
            Dim replies As New List(Of Byte)
            If Not complete Then
                ' A file shorter than the program's buffer may still be being written.
                If length < USB_BUF_SIZE - 1 Then Return
                log("USB request runs past the end of the file")
                status = USB_ERROR
                packets.Clear()
            End If
            For Each packet In packets
                replies.AddRange(answer_pdu(packet))
            Next

            ' Replies go in place of the requests: count, the address byte as it was, the reply
            ' PDUs in order, zeros after them. The status byte is written last.
            Dim total As Integer = Math.Max(Math.Max(length, USB_BUF_SIZE), USB_DATA_INDEX + replies.Count)
            Dim tail(total - USB_COUNT_INDEX - 1) As Byte
            tail(0) = CByte(packets.Count And &HFF)
            tail(1) = CByte(packets.Count >> 8)
            tail(2) = buf(USB_COUNT_INDEX + 2)
            replies.CopyTo(tail, USB_DATA_INDEX - USB_COUNT_INDEX)
            stream.Position = USB_COUNT_INDEX
            stream.Write(tail, 0, tail.Length)
            stream.Flush()
            stream.Position = USB_STATUS_INDEX
            stream.WriteByte(status)
            stream.Flush()
        End Using

        If ResetPending Then factory_reset()
    End Sub

#End Region

End Module
