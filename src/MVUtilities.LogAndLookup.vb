' Writes debug lines to a log file named for the current day in the application folder, and finds
' where a display label sits in ActiveTemplate. Both log routines do nothing unless CommLogFlag is
' set. Each call opens the shared CommLogStream in append mode, writes one line starting with
' dbgTickCount and dbgRecCount, and closes it. Option Compare Text makes the label comparisons
' below case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.IO
Imports System.IO.Ports
Imports System.Management
Imports MVFC

Partial Module MVUtilities

    Public CommLogStream As StreamWriter
    Public TotalRegisters As UShort
    Public dbgTickCount As Integer
    Public dbgRecCount As Integer
    Public CommLogFlag As Boolean

    Public Sub write_com_log(ByRef DatToGo() As Byte, ByVal reg As Integer, ByRef Type As String, ByVal count As Integer)
        Dim log_file As String, out_str As String = "", hex_str As String
        If CommLogFlag Then
            log_file = Format(Now.Date, "MMddyy")
            log_file = Application.StartupPath & "\DbgCommLog " & log_file & ".txt"
            Try
                If Not File.Exists(log_file) Then
                    out_str = ""
                End If
                ' Any exception from opening or writing the file is caught and dropped, so logging
                ' never interrupts the caller.
                CommLogStream = New StreamWriter(log_file, True)
                ' Dumps the first count bytes, so count must not exceed the array length. Hex adds
                ' no zero padding: bytes 10 and 255 become "A FF ".
                For i As Integer = 0 To count - 1
                    out_str = out_str & Hex(DatToGo(i)) & " "
                Next
                hex_str = dbgTickCount & " " & dbgRecCount & " " & Type & " " & System.DateTime.Now & " " & _
                       "-- reg= " & reg & " -- " & out_str
                CommLogStream.WriteLine(hex_str)
                CommLogStream.Close()
            Catch ex As Exception

            End Try
        End If

    End Sub
    Public Sub write_com_log_string(ByRef errMess As String, ByRef Type As String)
        Dim log_file As String
        If CommLogFlag Then
            log_file = Format(Now.Date, "MMddyy")
            log_file = Application.StartupPath & "\DbgCommLog " & log_file & ".txt"
            ' Unlike write_com_log, there is no Try here, so a file error reaches the caller.
            CommLogStream = New StreamWriter(log_file, True)
            Dim hex_str As String = dbgTickCount & " " & dbgRecCount & " " & Type & "  -- " & errMess
            CommLogStream.WriteLine(hex_str)
            CommLogStream.Close()
        End If
    End Sub
    Public Function get_dataframe_index(ByRef TargetStr As String) As Integer
        Dim CurrStr As String = TargetStr, i As Integer

        ' Only the part before the first colon is matched, so "Amps:2" becomes "Amps" and then
        ' "Channel A".
        If CurrStr.Contains(":") Then
            CurrStr = CurrStr.Substring(0, CurrStr.IndexOf(":"))
        End If
        If CurrStr = "PV" Then
            CurrStr = "Rate"
        ElseIf CurrStr = "PV1" Then
            CurrStr = "Rate"
        ElseIf CurrStr = "Amps" Then
            CurrStr = "Channel A"
        ElseIf CurrStr = "Amps Max" Then
            CurrStr = "Channel A Max"
        ElseIf CurrStr = "Amps Min" Then
            CurrStr = "Channel A Min"
        ElseIf CurrStr = "Volts" Then
            CurrStr = "Channel B"
        ElseIf CurrStr = "Volts Max" Then
            CurrStr = "Channel B Max"
        ElseIf CurrStr = "Volts Min" Then
            CurrStr = "Channel B Min"
        ElseIf CurrStr = "Power" Then
            CurrStr = "Channel C"
        ElseIf CurrStr = "Power Max" Then
            CurrStr = "Channel C Max"
        ElseIf CurrStr = "Power Min" Then
            CurrStr = "Channel C Min"
        End If

        ' Scans indices 0 through TotalRegisters+1 and returns the first match, or -1 if no name
        ' matches.
        For i = 0 To TotalRegisters + 1
            If ActiveTemplate(i).Name = CurrStr Then
                get_dataframe_index = i
                Exit Function
            End If
        Next
        get_dataframe_index = -1
    End Function
End Module
