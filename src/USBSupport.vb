' Exchanges register read and write packets with a meter through a USB drive whose volume label
' contains MACOMM, by writing a request file to that drive and polling the same file for the
' reply. check_USB_connect finds the drive and sizes the shared USBDataBuf. USB_send_req and
' USB_send_xmit pack blocks from SerialSupport into that buffer and put SendStatus into a waiting
' state. USB_send_rec, called repeatedly, rewrites the request on a retry timer, reads the file
' back and walks its packets through USB_rec_data. set_app_ID must run before the drive scan
' because it supplies the label and file names, and Option Compare Text makes this module's = and
' <> string tests ignore case.
Option Compare Text

Imports System.Threading
Imports System.Threading.Thread
Imports Microsoft.VisualBasic.DateAndTime
Imports System.IO
Imports Microsoft.Win32.SafeHandles
Imports System.ComponentModel
Imports System.IO.Ports
Imports Microsoft.VisualBasic.PowerPacks

Module USBSupport

    ''' <summary>
    ''' Used only by the Windows 10 read path in USB_send_rec, which opens the reply file with
    ''' FILE_FLAG_NO_BUFFERING so each poll bypasses the system file cache.
    ''' </summary>
    Public Declare Auto Function CreateFile Lib "kernel32.dll" (ByVal lpFileName As _
                                                                String, ByVal dwDesiredAccess As Integer, ByVal dwShareMode As Integer,
                                                                ByVal lpSecurityAttributes As IntPtr, ByVal dwCreationDisposition As Integer,
                                                                    ByVal dwFlagsAndAttributes As Integer, ByVal hTemplateFile As IntPtr) As IntPtr


    Public Declare Auto Function CloseHandle Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean


    Public Declare Auto Function FlushFileBuffers Lib "kernel32.dll" (ByVal hObject As IntPtr) As Boolean

    Private Declare Function DeviceIoControl Lib "kernel32" (ByVal hDevice As Long, ByVal dwIoControlCode As Long, ByRef lpInBuffer As UIntPtr, ByVal nInBufferSize As Long,
                                                             ByRef lpOutBuffer As UIntPtr, ByVal nOutBufferSize As Long, ByVal lpBytesReturned As Object, ByVal lpOverlapped As Object) As Boolean

    ''' <summary>
    ''' Version string tested in USB_send_rec; a value starting with "10." selects the CreateFile
    ''' read path, and any other value selects the BinaryReader path.
    ''' </summary>
    Public WinOS As String = ""

    Private Const GENERIC_READ As Int32 = CInt(&H80000000)       ' read access
    Private Const GENERIC_WRITE As Int32 = &H40000000         ' write access

    Private Const IOCTL_INTERNAL_USB_CYCLE_PORT As Integer = 2228255
    Private Const IOCTL_INTERNAL_USB_RESET_PORT As Integer = 2228231
    Private Const IOCTL_DISK_GET_DRIVE_GEOMETRY As Integer = 458752
    Private Const IOCTL_INTERNAL_USB_GET_PORT_STATUS As Integer = 2228243

    Private Const FSCTL_LOCK_VOLUME As Integer = 589848
    Private Const FSCTL_UNLOCK_VOLUME As Integer = 589852
    Private Const OPEN_EXISTING As Integer = 3
    Private Const FILE_SHARE_READ As Integer = 1
    Private Const FILE_SHARE_WRITE As Integer = 2
    Private Const FILE_ATTRIBUTE_NORMAL As Integer = &H80
    Private Const FILE_FLAG_NO_BUFFERING As Integer = &H20000000
    Private Const FILE_FLAG_OVERLAPPED As Integer = &H40000000


    ''' <summary>
    ''' Raw handle from CreateFile; SFHandle wraps it with ownsHandle True, so closing the
    ''' FileStream built on SFHandle also closes this handle.
    ''' </summary>
    Private FHandle As IntPtr
    Private SFHandle As SafeFileHandle
    ''' <summary>
    ''' Set by set_app_ID; check_USB_connect matches it against drive volume labels and skips the
    ''' scan while it has no value.
    ''' </summary>
    Dim CommName As String
    ''' <summary>
    ''' Set by set_app_ID with a leading backslash and appended to CommDriveLetter to form the path
    ''' of the one file used for both request and reply.
    ''' </summary>
    Dim CommFileName As String
    Dim AppProductCode As String
    Public CommDevInfo As DriveInfo
    Public fileSys As FileStream
    ''' <summary>
    ''' Root name of the matched drive, taken from DriveInfo.Name; USB_send_rec only transmits while
    ''' it is non-empty.
    ''' </summary>
    Public CommDriveLetter As String = ""

    Public UBFile As VariantType
    Public USBreader As BinaryReader
    Public USBwriter As BinaryWriter
    ''' <summary>
    ''' Shared request and reply buffer: byte 2 holds the reply status, bytes 32 and 33 the packet
    ''' count low byte first, byte 34 the meter address, and packets start at byte 35, as the
    ''' USB_*_INDEX constants below give.
    ''' </summary>
    Public USBDataBuf() As Byte
    ''' <summary>
    ''' Copy of the request taken on the first transmit, so retries resend the request even after a
    ''' reply has been read into USBDataBuf.
    ''' </summary>
    Private USBReqBuf() As Byte
    ''' <summary>
    ''' Batching mode read by USB_send_req and USB_send_xmit: START and CONTINUE keep adding packets
    ''' to the buffer without sending, while NO and FINISH write the packet count and start the
    ''' wait.
    ''' </summary>
    Public USBBuildOnly As UInt16
    ''' <summary>
    ''' Write position for the next outgoing packet; it is reset to USB_DATA_START_INDEX when a new
    ''' request starts.
    ''' </summary>
    Public USBOutIndex As Integer
    ''' <summary>
    ''' Number of packets in the outgoing buffer; it is written into bytes 32 and 33 when the
    ''' request is finished and then cleared.
    ''' </summary>
    Public USBOutPacCount As Integer
    Public USBInCount As Integer
    ''' <summary>
    ''' Read position while walking reply packets; USB_rec_fits checks it before each access.
    ''' </summary>
    Public USBRecIndex As Integer
    ''' <summary>
    ''' Packet count taken from the reply header at bytes 32 and 33.
    ''' </summary>
    Public USBRecPacCount As Integer
    Public USBDataBufSize As Integer
    Public USBRecMeterAddr As Byte
    Public USBWriteFilesFlag As Byte
    ''' <summary>
    ''' Declared with upper bound USB_MAX_PACS, so it has 257 entries; USB_rec_data reads the entry
    ''' for each reply packet index as that packet's start register.
    ''' </summary>
    Public USBStartRegList(USB_MAX_PACS) As UInt16

    ''' <summary>
    ''' Serves both as the read length and as the ReDim upper bound; because ReDim takes an upper
    ''' bound, the buffer holds 2033 bytes.
    ''' </summary>
    Public Const USB_DEF_BUF_SIZE As Integer = 2032
    Public Const USB_MAX_PACS As Integer = 256
    Public Const USB_MAX_DATA_SIZE As Integer = 1920
    Public Const USB_DATA_LIMIT As Integer = 1840
    Public Const USB_CTRL_TYPE_INDEX As Integer = 0
    ''' <summary>
    ''' Reply status byte: 0 leaves the wait running, 1 to 31 means a reply to parse, and 32 or more
    ''' is treated as a response error.
    ''' </summary>
    Public Const USB_RESP_STAT_INDEX As Integer = 2
    Public Const USB_METER_ADDR_INDEX As Integer = 34
    ''' <summary>
    ''' The packet count occupies this byte and the next, low byte first.
    ''' </summary>
    Public Const USB_PAC_COUNT_INDEX As Integer = 32
    Public Const USB_DATA_START_INDEX As Integer = 35
    Public Const USB_NO_BUILD_ONLY As Integer = 0
    Public Const USB_START_BUILD_ONLY As Integer = 1
    Public Const USB_CONTINUE_BUILD_ONLY As Integer = 2
    Public Const USB_FINISH_BUILD_ONLY As Integer = 3
    ''' <summary>
    ''' Number of times a request file is written before the wait is allowed to time out.
    ''' </summary>
    Public Const USB_RETRY_COUNT As Integer = 7
    ''' <summary>
    ''' Number of USB_send_rec calls between rewrites of the request file.
    ''' </summary>
    Public Const USB_RETRY_TIME As Integer = 100
    Public USBFilesAreIdle As Boolean
    Public CheckMeterType As Boolean
    Public MeterEmpty As Boolean
    Public EraseWaiting As Boolean

    Private LocalFileName As String
    Private LocalVerStr As String
    Private MeterAppName As String
    Private MeterAppPath As String
    Private MeterRootName As String
    Private AppRootName As String
    Private MeterMVPVersion As ULong
    Private FTPMVPVersion As ULong
    Private LocalMVPVersion As ULong
    Private ForceSleep As Integer


    Public Declare Function GetLastError Lib "kernel32" Alias "GetLastError" () As Integer

    ''' <summary>
    ''' Sets the identifiers first, because the drive scan reached through is_USB_connected needs
    ''' CommName and CommFileName to find the drive and its file.
    ''' </summary>
    Public Sub init_USB_process()

        set_app_ID()
        ' A drive attached before the start is found before the start's meter check runs.
        is_USB_connected()

    End Sub

    ''' <summary>
    ''' Returns USBConnect after trying to establish it: while unconnected it rescans the drives
    ''' and, on success, relabels the connection menus on three forms and disables meter type
    ''' changes.
    ''' </summary>
    Public Function is_USB_connected() As Boolean

        If USBConnect = False Then
            If check_USB_connect() Then
                MVStartup.ToolStripMenuItem1.Text = "USB Connection"
                MVConfig.ToolStripMenuItem1.Text = "USB Connection"
                MVMonitor.ToolStripMenuItem1.Text = "USB Connection"
                MVStartup.txtStatus.Text = "USB Connected"
                MVConfig.ChangeMeterTypeToolStripMenuItem.Enabled = False
                MVMonitor.ChangeMeterTypeToolStripMenuItem.Enabled = False
                ComPortReady = True

            End If
        Else
            ' When already connected but the drive reports not ready, SerialSupport.open_port is
            ' called instead of a rescan, and USBConnect stays True.
            If CommDevInfo.IsReady = False Then
                SerialSupport.open_port()
            End If
        End If
        is_USB_connected = USBConnect

    End Function

    ''' <summary>
    ''' One polled step of the exchange: each call counts down the retransmit delay and the reply
    ''' timeout, then either writes the request file again or reads the reply file and acts on its
    ''' status byte.
    ''' </summary>
    Public Sub USB_send_rec()

        Dim LocalRegRecCount As Integer
        Dim LocalI As Integer
        Dim Fstream As FileStream

        If SerialSupport.MVPXmitDelay > 0 Then
            SerialSupport.MVPXmitDelay -= 1
        End If

        If SerialSupport.WFMeterResponse > 0 Then
            SerialSupport.WFMeterResponse -= 1
        End If

        ' USB_send_req and USB_send_xmit set a zero delay and seven retries, so the first call
        ' writes at once. Each write sets the delay to 100 and the timeout to 110, so writes
        ' repeat every 100 calls, and the Else branch reads the file on every call in between.
        ' After the seventh write the count is 0, and the timeout ends the wait 110 calls later,
        ' about 710 calls after the first write.
        If SerialSupport.MVPXmitRetryCount > 0 And SerialSupport.MVPXmitDelay = 0 And
            ((SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_RESPONSE) Or (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_ACK)) And CommDriveLetter.Length > 0 Then
            Try
                write_com_log_string(USBOutIndex.ToString, "End Xmit OutCount")
                write_com_log_string(USBInCount.ToString, "End Xmit InCount")
                ' The first write keeps a copy of the request: a reply read into USBDataBuf takes
                ' its place before a retry. FileMode.Create truncates the file, so each write
                ' replaces the whole file with the request.
                If SerialSupport.MVPXmitRetryCount = USB_RETRY_COUNT Then
                    USBReqBuf = USBDataBuf.Clone()
                End If
                ' FileShare.None holds the file exclusively while the request is written.
                USBwriter = New BinaryWriter(File.Open(CommDriveLetter & CommFileName, FileMode.Create, FileAccess.Write, FileShare.None))
                USBwriter.Write(USBReqBuf)
                USBwriter.Flush()
                USBwriter.Close()

                SerialSupport.MVPXmitDelay = USB_RETRY_TIME
                SerialSupport.WFMeterResponse = 110
                SerialSupport.MVPXmitRetryCount -= 1

            Catch e As Exception
                write_com_log_string("error " & e.Message, "")
                ' Clearing both counters after a write failure makes the next call take the
                ' timeout branch for the pending wait and report an error.
                SerialSupport.MVPXmitRetryCount = 0
                SerialSupport.WFMeterResponse = 0
            End Try

        Else

            ' Value 8 is ORed into CommError for timeouts, bad status and packet decoding
            ' failures; value 16 is used when an error packet is still present after the retries
            ' are spent.
            If (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_RESPONSE) And (SerialSupport.WFMeterResponse = 0) Then
                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                SerialSupport.CommError = SerialSupport.CommError Or 8
                write_com_log_string("WF_RESP Timeout", "ERROR")
                Exit Sub
            End If

            If (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_ACK) And (SerialSupport.WFMeterResponse = 0) Then
                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                SerialSupport.CommError = SerialSupport.CommError Or 8
                write_com_log_string("WF_ACK Timeout", "ERROR")
                Exit Sub
            End If

            If (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_RESPONSE) Or (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_ACK) Then ' this state implies that a burst of input is expected

                Try
                    ' Windows 10 reads go through CreateFile with unbuffered access and fill the
                    ' existing buffer in place. Other systems use BinaryReader.ReadBytes, which
                    ' returns a new array only as long as the data read, and that array replaces
                    ' USBDataBuf.
                    If WinOS.StartsWith("10.") Then
                        FHandle = CreateFile(CommDriveLetter & CommFileName, GENERIC_READ, FILE_SHARE_READ, IntPtr.Zero, OPEN_EXISTING,
FILE_FLAG_NO_BUFFERING Or FILE_ATTRIBUTE_NORMAL, IntPtr.Zero)
                        SFHandle = New SafeFileHandle(FHandle, True)
                        ' FileStream.Read fills USBDataBuf from index 0 and leaves any bytes past
                        ' the end of the reply as they were.
                        Fstream = New FileStream(SFHandle, FileAccess.Read)
                        LocalRegRecCount = Fstream.Read(USBDataBuf, 0, USBDataBufSize)
                        Fstream.Close()
                        Fstream.Dispose()
                    Else
                        USBreader = New BinaryReader(File.Open(CommDriveLetter & CommFileName, FileMode.Open, FileAccess.Read, FileShare.None))
                        USBDataBuf = USBreader.ReadBytes(USBDataBufSize)
                        USBreader.Close()
                        USBreader.Dispose()
                    End If
                    Try
                        ' An index error here means the read produced fewer than three bytes. The
                        ' buffer is then reallocated at full size and all zero, so the status
                        ' reads 0 and this call parses nothing.
                        LocalRegRecCount = CInt(USBDataBuf(USB_RESP_STAT_INDEX))
                    Catch
                        ReDim USBDataBuf(USB_DEF_BUF_SIZE)
                        For LocalI = 0 To (LocalI = (USBDataBufSize - 1)) ' there was no data - just use request data and send error status
                            USBDataBuf(LocalI) = 0
                        Next
                    End Try
                Catch ex2 As Exception
                    MVStatus.show_error("USB MAComm read error" & ex2.ToString, 0)
                    ' Forcing status &H80 sends a read failure down the status-32-or-more error
                    ' path below.
                    USBDataBuf(USB_RESP_STAT_INDEX) = &H80
                End Try


                ' A zero status leaves the state unchanged, so the following call reads the file
                ' again.
                If USBDataBuf(USB_RESP_STAT_INDEX) <> 0 Then
                    If USBDataBuf(USB_RESP_STAT_INDEX) >= 32 Then
                        '  response error
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                        SerialSupport.CommError = SerialSupport.CommError Or 8
                        write_com_log_string("Response Error", "ERROR")
                        Exit Sub
                    End If

                    If (USBDataBuf(USB_RESP_STAT_INDEX) < 32) Then
                        ' A reply too short to hold the header up to the meter address byte cannot
                        ' be walked.
                        If USBDataBuf.Length < USB_DATA_START_INDEX Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                            SerialSupport.CommError = SerialSupport.CommError Or 8
                            write_com_log_string("Response Error", "ERROR")
                            Exit Sub
                        End If
                        USBRecIndex = USB_PAC_COUNT_INDEX
                        ' The count is little-endian: bytes 3 and 0 at 32 and 33 give 3 packets,
                        ' and bytes 4 and 1 give 4 + 256 = 260.
                        USBRecPacCount = CInt(USBDataBuf(USBRecIndex))
                        USBRecPacCount += CInt(USBDataBuf(USBRecIndex + 1)) << 8
                        USBRecMeterAddr = USBDataBuf(USBRecIndex + 2)
                        USBRecIndex += 3
                        ' Cleared before the walk so that an error packet, which USB_rec_data
                        ' marks as RS_RETURN_MODBUS_ERR, can be detected after the loop.
                        SerialSupport.USBSaveStatus = SerialSupport.SEND_STATUS.SS_IDLE
                        ' Each call returns the number of bytes its packet used, so USBRecIndex
                        ' advances packet by packet. For example, a first packet at 35 with status
                        ' 3 and count 4 returns 6, so the next packet starts at 41. A zero return
                        ' stops the walk with a communication error.
                        For LocalI = 0 To (USBRecPacCount - 1)
                            LocalRegRecCount = USB_rec_data(LocalI)
                            If LocalRegRecCount = 0 Then
                                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                                SerialSupport.CommError = SerialSupport.CommError Or 8
                                Exit For
                            Else
                                USBRecIndex += LocalRegRecCount
                            End If
                        Next LocalI
                        write_com_log_string("End Rec", "")

                        ' A clean walk completes the wait, clears the retries and hands on to
                        ' SerialSupport. With an error packet, the state stays waiting while
                        ' retries remain, so the request is resent when the delay next reaches
                        ' zero; only an exhausted retry count turns it into error 16.
                        If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_RESPONSE Then
                            If SerialSupport.USBSaveStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_RESP_COMPLETE
                                SerialSupport.MVPXmitRetryCount = 0
                                SerialSupport.continue_req_xmit()
                                Exit Sub
                            Else
                                If SerialSupport.MVPXmitRetryCount = 0 Then
                                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                                    SerialSupport.CommError = SerialSupport.CommError Or 16
                                    write_com_log_string("Response Error", "ERROR")
                                    Exit Sub
                                End If
                            End If
                        Else
                            If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_ACK Then
                                If SerialSupport.USBSaveStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_ACK_COMPLETE
                                    SerialSupport.MVPXmitRetryCount = 0
                                    SerialSupport.continue_send_xmit()
                                    Exit Sub
                                Else
                                    If SerialSupport.MVPXmitRetryCount = 0 Then
                                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_COMM_ERROR
                                        SerialSupport.CommError = SerialSupport.CommError Or 16
                                        write_com_log_string("Response Error", "ERROR")
                                        Exit Sub
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies one reply packet at USBRecIndex into SerialSupport.DataIn, with the meter address at
    ''' DataIn(0) and the packet bytes from DataIn(1) on, and returns how many buffer bytes the
    ''' packet used. A return of 0 means out of range or a status that does not match the current
    ''' wait.
    ''' </summary>
    Public Function USB_rec_data(locPacIndex As Integer) As Integer
        Dim LocalI As Integer
        Dim LocalStatus As Integer
        Dim LocalRegCount As Integer
        Dim LocalRespCode As Integer

        USB_rec_data = 0

        ' The index must address USBStartRegList, and at least the status byte and the byte after
        ' it must lie inside the buffer.
        If locPacIndex < 0 OrElse locPacIndex >= USBStartRegList.Length OrElse Not USB_rec_fits(2) Then
            Exit Function
        End If

        LocalStatus = CInt(USBDataBuf(USBRecIndex))            ' first byte is the Status response
        SerialSupport.DataIn(0) = USBRecMeterAddr                ' first write the address because load_return_data expects it

        ' A status with bit &H80 set is an error packet of two bytes, status and code, and the walk
        ' moves on to the next packet.
        If (LocalStatus And &H80) Then                   ' if the response code indicates error, continue with next data point
            For LocalI = 0 To 1
                SerialSupport.DataIn(LocalI + 1) = USBDataBuf(USBRecIndex + LocalI)
            Next LocalI                                                       ' place the data in DataIn so that place_rec_data gets triggered
            write_com_log(SerialSupport.DataIn, USBStartRegList(locPacIndex), "Rec  ", 3)
            SerialSupport.LastSendStatus = SerialSupport.SendStatus
            SerialSupport.USBSaveStatus = SerialSupport.SEND_STATUS.RS_RETURN_MODBUS_ERR
            USB_rec_data = 2
        Else
            ' Length is the byte count plus the status and count bytes: status 3 with count 8
            ' gives 10 bytes, copied to DataIn(1) through DataIn(10), and 11 bytes including the
            ' address are logged.
            LocalRespCode = CInt(USBDataBuf(USBRecIndex + 1)) + 2
            ' Register data is accepted only as status 3 while a read reply is awaited;
            ' BlockStartReg is taken from USBStartRegList before place_rec_data stores the values.
            If LocalStatus = 3 And SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_RESPONSE Then                                 ' read the data into DataIn packet
                If Not USB_rec_fits(LocalRespCode) Then
                    Exit Function
                End If
                SerialSupport.BlockStartReg = USBStartRegList(locPacIndex)
                For LocalI = 0 To (LocalRespCode - 1)
                    SerialSupport.DataIn(LocalI + 1) = USBDataBuf(USBRecIndex + LocalI)
                Next LocalI
                write_com_log(SerialSupport.DataIn, USBStartRegList(locPacIndex), "Rec  ", LocalRespCode + 1)
                SerialSupport.place_rec_data()
                SerialSupport.LastSendStatus = SerialSupport.SendStatus
                USB_rec_data = LocalRespCode
            Else
                ' A write acknowledgement is status 16 while an ACK is awaited, with a fixed
                ' length of five bytes; any other status and wait combination returns 0.
                If (LocalStatus = 16) And (SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_ACK) Then
                    If Not USB_rec_fits(5) Then
                        Exit Function
                    End If
                    For LocalI = 0 To 4
                        SerialSupport.DataIn(LocalI + 1) = USBDataBuf(USBRecIndex + LocalI)
                    Next
                    write_com_log(SerialSupport.DataIn, USBStartRegList(locPacIndex), "Rec  ", 6)
                    SerialSupport.LastSendStatus = SerialSupport.SendStatus
                    USB_rec_data = 5
                End If
            End If
        End If

    End Function

    ''' <summary>
    ''' True when locCount bytes from USBRecIndex lie inside USBDataBuf and, because DataIn is
    ''' filled from index 1, locCount stays below DataIn.Length. With a 2033-byte buffer and
    ''' USBRecIndex 2030, a 2-byte check passes and a 5-byte check fails.
    ''' </summary>
    Private Function USB_rec_fits(ByVal locCount As Integer) As Boolean
        Return (USBRecIndex >= 0) AndAlso (USBRecIndex + locCount <= USBDataBuf.Length) AndAlso (locCount < SerialSupport.DataIn.Length)
    End Function

    ''' <summary>
    ''' Queues the monitor readings as one batched USB request and blocks until SerialSupport is
    ''' idle again; on a communication error it returns False and forces the idle state.
    ''' </summary>
    Public Function USB_build_monitor_req() As Boolean
        ' USB_send_req writes the packet count and starts the wait only in NO or FINISH mode, so
        ' START lets the following requests accumulate packets, and switching to FINISH before the
        ' last request sends the whole batch.
        USBBuildOnly = USB_START_BUILD_ONLY
        SerialSupport.start_req(4, "RateDP") ' for now do it all

        If MeterType_DUAL() Then
            SerialSupport.start_req(4, "CHB RateDP") ' for now do it all
        End If

        SerialSupport.start_req(1, "RelayStatus") ' for now do it all
        SerialSupport.start_req(1, "Meter States") ' for now do it all

        If MeterType_BATCH() Then    ' In CUSTMON.BIN file so needs to come from custom masking
            SerialSupport.start_req(1, "Batch Stop")
        End If
        ' Tare Set is read only while no batch start or stop is pending on the monitor form.
        If (MVMonitor.SendStartBatch = False) And (MVMonitor.SendStopBatch = False) Then
            SerialSupport.start_req(3, "Tare Set") ' for now do it all
        End If
        If MVStartupState.Items(0) <> LastItem Then
            ' add batch count request
            SerialSupport.start_req(3, "Batch Count")
        End If

        SerialSupport.start_req(1, MVCustomMon.cboMonItem_1.Text)
        SerialSupport.start_req(1, MVCustomMon.cboMonItem_2.Text)
        SerialSupport.start_req(1, MVCustomMon.cboMonItem_3.Text)

        USBBuildOnly = USB_FINISH_BUILD_ONLY
        SerialSupport.start_req(1, "RelayStatus") ' this call forces the start_modbus_req to fire

        USB_build_monitor_req = True

        ' DoEvents keeps the form's message loop running during the wait so the exchange can
        ' progress; a CommError ends the wait early.
        While SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_IDLE
            If SerialSupport.CommError <> 0 Then
                MVMonitor.txtMonitorStatus.Text = "Meter Communication error"
                USB_build_monitor_req = False
                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                Exit While
            Else
                System.Windows.Forms.Application.DoEvents()
            End If
        End While

    End Function


    ''' <summary>
    ''' Builds read packets (function 3) for the pending register blocks and starts the wait for a
    ''' reply; with no pending requests it only sets SendStatus to idle.
    ''' </summary>
    Public Sub USB_send_req(ByVal locContinue As Boolean)


        If SerialSupport.TotalARReqCount <> 0 Then
            ' A new request, or any call in NO or START mode, writes from the first data byte,
            ' while a CONTINUE or FINISH call without locContinue appends after the packets
            ' already built.
            If locContinue Or (USBBuildOnly < USB_CONTINUE_BUILD_ONLY) Then
                USBOutIndex = USB_DATA_START_INDEX ' move up after trigger point
                If USBBuildOnly = USB_START_BUILD_ONLY Then
                    USBBuildOnly = USB_CONTINUE_BUILD_ONLY
                End If
            End If
            Do
                ' The status from setup_req_block drives the loop: SS_SEND_REQ builds a packet,
                ' SS_IDLE ends the loop, and any other status asks for another block.
                SerialSupport.SendStatus = SerialSupport.setup_req_block()

                If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_SEND_REQ Then
                    Dim LocalIndex As Integer = get_dataframe_index("ManualState")
                    ' Filtered blocks are marked SS_BUILD_SKIP and the loop moves on: register 54
                    ' while ManualState is zero, and the groups tied to meter options 1, 8 and
                    ' METER_OP_AOUT_CH3 when those options are off.
                    If (SerialSupport.BlockStartReg = 54) And (ActiveData(LocalIndex).ByteValue(0) = 0) Then
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                        Continue Do
                    End If

                    If (SerialSupport.BlockStartReg = 402) Or (SerialSupport.BlockStartReg = 408) Or (SerialSupport.BlockStartReg = 412) Then
                        If Not (Meter_Options(1)) Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                            Continue Do
                        End If
                    End If
                    If (SerialSupport.BlockStartReg = 422) Or (SerialSupport.BlockStartReg = 426) Or (SerialSupport.BlockStartReg = 430) Then
                        If Not (Meter_Options(8)) Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                            Continue Do
                        End If
                    End If
                    If (SerialSupport.BlockStartReg = 423) Or (SerialSupport.BlockStartReg = 432) Or (SerialSupport.BlockStartReg = 436) Then
                        If Not (Meter_Options(METER_OP_AOUT_CH3)) Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                            Continue Do
                        End If
                    End If

                    ' When RegMapRev shares no bit with 23, the request is redirected, 201 to 152
                    ' and 205 to 155.
                    If (SerialSupport.BlockStartReg = 201) Then
                        If (RegMapRev And 23) = 0 Then
                            SerialSupport.BlockStartReg = 152 ' use traditional register
                        End If
                    ElseIf (SerialSupport.BlockStartReg = 205) Then
                        If (RegMapRev And 23) = 0 Then
                            SerialSupport.BlockStartReg = 155 ' use traditional register
                        End If
                    End If

                    ' A block with no registers builds no packet.
                    If SerialSupport.BlockRegCount <> 0 Then

                        SerialSupport.build_packet(CurrentMeterAddr, 3, SerialSupport.BlockStartReg, SerialSupport.DataToGo, SerialSupport.BlockRegCount)
                    Else
                        Continue Do
                    End If
                    ' A nonzero retry count after build_packet ends the build here and starts the
                    ' wait for a response at once, with a full retry count and zero delay.
                    If SerialSupport.MVPXmitRetryCount Then
                        SerialSupport.MVPXmitRetryCount = USB_RETRY_COUNT
                        SerialSupport.MVPXmitDelay = 0
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_RESPONSE
                        Exit Sub
                    End If
                ElseIf SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                    Exit Do
                End If

            Loop
            ' Only NO and FINISH modes send. The packet count goes into bytes 32 and 33, low byte
            ' first (5 packets give 5 and 0), and a zero delay with a full retry count makes the
            ' next USB_send_rec call write the file. In START or CONTINUE mode the packets stay in
            ' the buffer for the next call.
            If USBBuildOnly = USB_NO_BUILD_ONLY Or USBBuildOnly = USB_FINISH_BUILD_ONLY Then
                USBBuildOnly = USB_NO_BUILD_ONLY
                ' With no packets built nothing is sent, and SendStatus stays SS_IDLE as the loop
                ' left it.
                If USBOutPacCount <> 0 Then
                    USBDataBuf(USB_PAC_COUNT_INDEX) = CByte(USBOutPacCount)
                    USBDataBuf(USB_PAC_COUNT_INDEX + 1) = CByte(USBOutPacCount >> 8)
                    USBOutPacCount = 0
                    SerialSupport.MVPXmitRetryCount = USB_RETRY_COUNT
                    SerialSupport.MVPXmitDelay = 0
                    SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_RESPONSE
                    Exit Sub
                End If
            End If
        Else
            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
        End If
    End Sub
    ''' <summary>
    ''' Write counterpart of USB_send_req: it builds function 16 packets from setup_send_block and
    ''' waits for acknowledgements in SS_WF_ACK, with extra block filters and no check for an empty
    ''' register count.
    ''' </summary>
    Public Sub USB_send_xmit(ByVal locContinue As Boolean)


        If SerialSupport.TotalARReqCount <> 0 Then
            If locContinue Or (USBBuildOnly < USB_CONTINUE_BUILD_ONLY) Then
                USBOutIndex = USB_DATA_START_INDEX ' move up after trigger point
                If USBBuildOnly = USB_START_BUILD_ONLY Then
                    USBBuildOnly = USB_CONTINUE_BUILD_ONLY
                End If
            End If
            Do
                SerialSupport.SendStatus = SerialSupport.setup_send_block()
                If SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_SEND_REQ Then

                    Dim LocalIndex As Integer = get_dataframe_index("ManualState")
                    If ((SerialSupport.BlockStartReg = 52) Or (SerialSupport.BlockStartReg = 54)) And (ActiveData(LocalIndex).ByteValue(0) = 0) Then
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                        Continue Do
                    End If
                    ' Registers 146 and 149 are written only for meters that pass MeterType_TOTAL.
                    ' When SendOvrdFlag differs from S_REC_TIMEOUT, 146, 149, 150 and 166 and the
                    ' 6146, 6149, 6150 and 6172 blocks are skipped as well.
                    If Not MeterType_TOTAL() Then
                        If ((SerialSupport.BlockStartReg = 146) Or (SerialSupport.BlockStartReg = 149)) Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                            Continue Do
                        End If
                    End If

                    If SerialSupport.SendOvrdFlag <> SerialSupport.REC_STATUS.S_REC_TIMEOUT Then
                        If ((SerialSupport.BlockStartReg = 146) Or (SerialSupport.BlockStartReg = 149) Or (SerialSupport.BlockStartReg = 150) Or (SerialSupport.BlockStartReg = 166)) Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                            Continue Do

                        Else
                            If ((SerialSupport.BlockStartReg = 6146) Or (SerialSupport.BlockStartReg = 6149) Or (SerialSupport.BlockStartReg = 6150) Or (SerialSupport.BlockStartReg = 6172)) Then
                                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                                Continue Do
                            End If
                        End If
                    End If

                    If (SerialSupport.BlockStartReg = 402) Or (SerialSupport.BlockStartReg = 408) Or (SerialSupport.BlockStartReg = 412) Then
                        If Not (Meter_Options(1)) Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                            Continue Do
                        End If
                    End If
                    If (SerialSupport.BlockStartReg = 422) Or (SerialSupport.BlockStartReg = 426) Or (SerialSupport.BlockStartReg = 430) Then
                        If Not (Meter_Options(8)) Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                            Continue Do
                        End If
                    End If
                    If (SerialSupport.BlockStartReg = 423) Or (SerialSupport.BlockStartReg = 432) Or (SerialSupport.BlockStartReg = 436) Then
                        If Not (Meter_Options(METER_OP_AOUT_CH3)) Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                            Continue Do
                        End If
                    End If

                    ' Blocks from 337 to 371 are skipped on meters with fewer than 8 relays.
                    If (SerialSupport.BlockStartReg >= 337) And (SerialSupport.BlockStartReg <= 371) Then
                        If RelayCount < 8 Then
                            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_BUILD_SKIP
                            Continue Do
                        End If
                    End If

                    If (SerialSupport.BlockStartReg = 201) Then
                        If (RegMapRev And 23) = 0 Then
                            SerialSupport.BlockStartReg = 152 ' use traditional register
                        End If
                    ElseIf SerialSupport.BlockStartReg = 205 Then
                        If (RegMapRev And 23) = 0 Then
                            SerialSupport.BlockStartReg = 155 ' use traditional register
                        End If
                    End If

                    SerialSupport.build_packet(CurrentMeterAddr, 16, SerialSupport.BlockStartReg, SerialSupport.DataToGo, SerialSupport.BlockRegCount)

                    If SerialSupport.MVPXmitRetryCount Then
                        SerialSupport.MVPXmitRetryCount = USB_RETRY_COUNT
                        SerialSupport.MVPXmitDelay = 0
                        SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_ACK
                        Exit Sub
                    End If
                ElseIf SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE Then
                    Exit Do
                End If

            Loop
            ' Unlike the read path, the count is written and the wait started even when no packet
            ' was built.
            If USBBuildOnly = USB_NO_BUILD_ONLY Or USBBuildOnly = USB_FINISH_BUILD_ONLY Then
                USBBuildOnly = USB_NO_BUILD_ONLY
                USBDataBuf(USB_PAC_COUNT_INDEX) = CByte(USBOutPacCount)
                USBDataBuf(USB_PAC_COUNT_INDEX + 1) = CByte(USBOutPacCount >> 8)
                USBOutPacCount = 0
                SerialSupport.MVPXmitRetryCount = USB_RETRY_COUNT
                SerialSupport.MVPXmitDelay = 0
                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_WF_ACK
                Exit Sub
            End If
        Else
            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
        End If
    End Sub


    ''' <summary>
    ''' Scans ready drives for a volume label containing CommName. On a match it records the drive,
    ''' sets SendStatus to idle and prepares the shared buffer; it returns True only when a drive
    ''' letter is known.
    ''' </summary>
    Public Function check_USB_connect() As Boolean
        Dim LocalI As Short

        check_USB_connect = False

        USBConnect = False
        If CommName <> vbNullString Then
            write_com_log_string("Scan for USB device", "")
            Try
                CommDriveLetter = ""
                For Each oDrive As DriveInfo In My.Computer.FileSystem.Drives
                    ' Drives that are not ready are passed over, because reading VolumeLabel on
                    ' them throws. Any other scan error is logged and leaves the letter empty.
                    If oDrive.IsReady = True Then
                        If oDrive.VolumeLabel.Contains(CommName) Then
                            CommDevInfo = oDrive
                            CommDriveLetter = oDrive.Name
                            Exit For
                        End If
                    End If
                Next
            Catch ex As Exception
                write_com_log_string("USB device scan error " & vbNewLine & ex.Message, "")
            End Try
        End If

        If CommDriveLetter <> vbNullString Then
            USBConnect = True
            SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
            check_USB_connect = True
        End If

        If USBConnect Then
            USBDataBufSize = USB_DEF_BUF_SIZE
            ' ReDim allocates a new zeroed array of USBDataBufSize + 1 bytes.
            ReDim USBDataBuf(USBDataBufSize)

            For LocalI = 0 To (LocalI = (USBDataBufSize - 1)) ' initialize buffer
                USBDataBuf(LocalI) = 0
            Next

            If File.Exists(CommDriveLetter & CommFileName) Then
                CheckMeterType = True
            End If

        End If
    End Function

    ''' <summary>
    ''' Recognises installer files for locRootName: a name containing the root plus an underscore
    ''' and .exe, unless the path contains .config, or a .msi name containing the root. With root
    ''' MV, MV_1_2_3.exe and MVSetup.msi are accepted and MV_1_2_3.exe.config is not.
    ''' String.Contains stays case-sensitive under Option Compare Text.
    ''' </summary>
    Public Function check_install_name(ByRef fileName As String, ByRef locRootName As String) As Boolean
        Dim locFName As String
        locFName = Path.GetFileName(fileName)
        If (locFName.Contains(locRootName & "_")) And (locFName.Contains(".exe")) And (fileName.Contains(".config") = False) Then
            Return True
        End If
        If (locFName.Contains(locRootName)) And (locFName.Contains(".msi")) Then
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Probes the link by reading IntMeterType with AnyMeterType set for the duration, and returns
    ''' Ok or Command Error; AnyMeterType is cleared on both exits.
    ''' </summary>
    Public Function get_comm_available() As String
        get_comm_available = "Ok"
        SerialSupport.AnyMeterType = True
        SerialSupport.start_req(1, "IntMeterType")
        While SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_IDLE
            If SerialSupport.CommError <> 0 Then
                get_comm_available = "Command Error"
                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                SerialSupport.AnyMeterType = False
                Exit Function
            Else
                System.Windows.Forms.Application.DoEvents()
            End If
        End While

        SerialSupport.AnyMeterType = False
    End Function

    ''' <summary>
    ''' Puts two fixed bytes into the EraseFAT data frame entry, sends it and waits like the other
    ''' blocking helpers; it returns Ok or Command Error and shows an error on the config form.
    ''' </summary>
    Public Function USB_erase_FAT() As String

        Dim LocalIndex As Integer

        USB_erase_FAT = "Ok"

        LocalIndex = get_dataframe_index("EraseFAT")

        ActiveData(LocalIndex).ByteValue(0) = &H15
        ActiveData(LocalIndex).ByteValue(1) = &H70

        SerialSupport.send_data(1, "EraseFAT")

        While SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_IDLE
            If SerialSupport.CommError <> 0 Then
                MVConfig.txtConfigStatus.Text = "Command Error"
                USB_erase_FAT = "Command Error"
                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                Exit Function
            Else
                System.Windows.Forms.Application.DoEvents()
            End If
        End While

    End Function

    ''' <summary>
    ''' Follows the same pattern as USB_erase_FAT with the MeterReset entry, and logs the reset
    ''' before sending.
    ''' </summary>
    Public Function meter_reset() As String

        Dim LocalIndex As Integer

        meter_reset = "Ok"

        LocalIndex = get_dataframe_index("MeterReset")

        ActiveData(LocalIndex).ByteValue(0) = &H15
        ActiveData(LocalIndex).ByteValue(1) = &H70
        write_com_log_string("reset meter", "")

        SerialSupport.send_data(1, "MeterReset")

        While SerialSupport.SendStatus <> SerialSupport.SEND_STATUS.SS_IDLE
            If SerialSupport.CommError <> 0 Then
                MVConfig.txtConfigStatus.Text = "Command Error"
                meter_reset = "Command Error"
                SerialSupport.SendStatus = SerialSupport.SEND_STATUS.SS_IDLE
                Exit Function
            Else
                System.Windows.Forms.Application.DoEvents()
            End If
        End While

    End Function

    ''' <summary>
    ''' Completion handler for a BackgroundWorker whose result is a status string: it closes the
    ''' activity form, logs the result and sets CheckMeterType. The completion message is passed to
    ''' show_error with 30 and any other result with 0; Option Compare Text makes the match ignore
    ''' case.
    ''' </summary>
    Private Sub bw_RunWorkerCompleted(sender As Object, e As RunWorkerCompletedEventArgs)

        Dim LocalResultStr As String

        LocalResultStr = CStr(e.Result)
        frmActStat.close_form()
        write_com_log_string("write Exit", "")
        write_com_log_string(LocalResultStr, "")

        CheckMeterType = True

        If LocalResultStr = "Meter file update complete" Then
            MVStatus.show_error(LocalResultStr, 30)
        Else
            MVStatus.show_error(LocalResultStr, 0)
        End If

    End Sub

    ''' <summary>
    ''' Finds the first startup-folder file whose path contains AppRootName, an underscore and .exe,
    ''' and packs the three numbers after the root into one value, 16 bits each. MV_2_5_10.exe
    ''' splits on dots, spaces and underscores into MV, 2, 5, 10 and exe, giving (2 * 65536 + 5) *
    ''' 65536 + 10 = 8590262282 and LocalVerStr 2_5_10.
    ''' </summary>
    Public Sub get_local_version()


        Dim StrArr() As String
        Dim SplitChars() As Char = {"."c, " "c, "_"c}


        Try
            LocalMVPVersion = 0
            LocalFileName = ""
            For Each foundfile As String In Directory.GetFiles(Application.StartupPath)
                If (foundfile.Contains(AppRootName & "_")) And (foundfile.Contains(".exe")) Then

                    foundfile = Path.GetFileName(foundfile)
                    LocalFileName = foundfile
                    StrArr = foundfile.Split(SplitChars)
                    If StrArr.Length < 3 Then Exit For
                    LocalVerStr = StrArr(1) & "_" & StrArr(2) & "_" & StrArr(3)

                    LocalMVPVersion = CInt(StrArr(1))
                    ' Decimal arithmetic holds each product before CULng converts it back to the
                    ' stored version.
                    LocalMVPVersion = CULng((CDec(LocalMVPVersion) * 65536) + CInt(StrArr(2)))
                    LocalMVPVersion = CULng((CDec(LocalMVPVersion) * 65536) + CInt(StrArr(3)))
                    Dim LocalMVPStr As String = StrArr(1) & "." & StrArr(2) & "." & StrArr(3)
                    Exit For

                End If
            Next foundfile
        Catch ex As Exception
            ' A parsing or directory failure ends the search and is shown through MVStatus.
            MVStatus.show_error("local file directory Error " & ex.Message, 0)

        End Try
    End Sub

    ''' <summary>
    ''' Sets the drive label and exchange file name, takes AppRootName from a .msi file in the
    ''' startup folder, reads that package's ProductCode and writes it to UinstallDat.txt.
    ''' </summary>
    Public Function set_app_ID() As Boolean

        CommName = "MACOMM"
        CommFileName = "\MODCOMM.bin"
        AppProductCode = ""
        For Each foundfile As String In Directory.GetFiles(Application.StartupPath)

            ' foundfile is a full path, so msi and MWInst are matched anywhere in it, folder names
            ' included, and each match overwrites the previous one, so the last file listed wins.
            If (foundfile.Contains("msi")) And (foundfile.Contains("MWInst") = False) Then
                AppRootName = Path.GetFileNameWithoutExtension(foundfile)
            End If
        Next
        Try
            ' Windows Installer automation is created late-bound from its ProgID, and OpenDatabase
            ' with mode 0 opens the package read-only.
            Dim installer As WindowsInstaller.Installer = CType(Activator.CreateInstance(Type.GetTypeFromProgID("WindowsInstaller.Installer")), WindowsInstaller.Installer)
            Dim db As WindowsInstaller.Database = installer.OpenDatabase(AppPath & "\" & AppRootName & ".msi", 0)

            ' Open a view on the Property table for the ProductCode property

            Dim view As WindowsInstaller.View
            view = db.OpenView("SELECT Value FROM Property WHERE Property = 'ProductCode'")

            ' Execute the view query

            view.Execute()

            ' Retrieve the record that is returned. Note that 
            ' when a record is returned, the view is in
            ' a cursor on that record. The record will remain 
            ' until you execute the view Fetch again, 
            ' close the view, or release the record object. 
            Dim record As WindowsInstaller.Record

            record = view.Fetch()
            If Not IsNothing(record) Then

                ' StringData is 1-based, so field 1 is the Value column selected by the query.
                AppProductCode = record.StringData(1)

            End If
            view.Close()
        Catch ex As Exception
            ' After an installer error AppProductCode stays empty, and the file below is still
            ' written.
            Dim locStr As String = ex.Message
            Dim cnttxt As String = "Error when reading Product Code"
            write_com_log_string(locStr, cnttxt)
        End Try

        Try
            ' Append set to False replaces the file on each run with three key:value lines.
            Dim SW As New StreamWriter(Application.StartupPath & "\UinstallDat.txt", False)
            SW.WriteLine("OEMName:" & MVPAppName)
            SW.WriteLine("SaveFiles:false")
            SW.WriteLine("AppPC:" & AppProductCode)
            SW.Close()
        Catch ex As Exception
            Dim locStr As String = ex.Message
            Dim cnttxt As String = "Error UinstallDat write"
            write_com_log_string(locStr, cnttxt)
        End Try
    End Function

    ''' <summary>
    ''' Appends a timestamped line to the service log; write errors are swallowed, and the shared
    ''' CommLogStream is closed in Finally.
    ''' </summary>
    Public Sub write_watch_log(ByRef textToGo As String)
        Try
            CommLogStream = New StreamWriter("C:\\MeterWatch\\ServiceLog.txt", True)
            CommLogStream.WriteLine(DateTime.Now.ToString("MM/dd/yy hh:mm:ss") & "  " & textToGo)
        Catch e As Exception
            Dim locStr As String = e.Message
        Finally
            If CommLogStream IsNot Nothing Then
                CommLogStream.Close()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Appends a line prefixed with dbgTickCount and the time to a startup-folder log named by the
    ''' current date in MMddyy form, so each day gets its own file; unlike write_watch_log, it does
    ''' not catch errors.
    ''' </summary>
    Public Sub write_file_log(ByRef strToGo As String)
        Dim LocalFileName As String = Format(Now.Date, "MMddyy")

        LocalFileName = Application.StartupPath & "\FileWriteLog " & LocalFileName & ".txt"

        CommLogStream = New StreamWriter(LocalFileName, True)
        CommLogStream.WriteLine(dbgTickCount & " " & DateTime.Now.ToString("MM/dd/yy hh:mm:ss") & "  " & strToGo)
        CommLogStream.Close()
    End Sub
End Module
