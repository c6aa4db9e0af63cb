' Shows a running status window that collects messages one per line and places itself over
' whichever of SerialSupport, MVMonitor, MVConfig or MVStartup is visible, checked in that order.
' show_error appends text, grows the window and either waits for the Close button or starts a tick
' countdown. butClose_Click and tmrCloseStatus_Tick both hide the window and clear the shared
' text, line count and last message, so the next message starts a fresh list.
Option Compare Text
Imports System.IO, System.Text, System.ComponentModel

Public Class MVStatus
    Private StatStr As String
    Private LastLineStr As String
    ''' <summary>
    ''' StatLines counts appended lines and sizes the text box; CloseTick holds the timer ticks left
    ''' before the window hides.
    ''' </summary>
    Private StatLines, CloseTick As Integer


    Private Sub MVStatus_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    End Sub

    Sub show_error(ByRef locMess As String, ByVal locTO As Integer)
        Dim TempTop, TempLeft As Integer

        If Visible = False Then
            Visible = True
        End If
        Enabled = True

        ' Over SerialSupport the window is centred horizontally with its top at the form's
        ' vertical midpoint. Over MVMonitor or MVConfig it is centred in the right half: a
        ' 200-wide window on an 800-wide form at Left 0 gets Left 400 + 100 = 500.
        If SerialSupport.Visible Then
            TempTop = SerialSupport.Top + SerialSupport.Height / 2
            Top = TempTop
            TempLeft = (SerialSupport.Width - Width) / 2
            TempLeft = TempLeft + SerialSupport.Left
            Left = TempLeft
        ElseIf MVMonitor.Visible Then
            TempTop = MVMonitor.Top + MVMonitor.Height / 4
            Top = TempTop
            TempLeft = MVMonitor.Width / 2
            TempLeft = TempLeft + (TempLeft - Width) / 2 + MVMonitor.Left
            Left = TempLeft
        ElseIf MVConfig.Visible Then
            TempTop = MVConfig.Top + MVConfig.Height / 4
            Top = TempTop
            TempLeft = MVConfig.Width / 2
            TempLeft = TempLeft + (TempLeft - Width) / 2 + MVConfig.Left
            Left = TempLeft
        ElseIf MVStartup.Visible Then
            Top = MVStartup.Top
            Left = MVStartup.Left + MVStartup.Width + 50
        End If
        ' A message equal to the previous one is dropped, so the window neither grows nor restarts
        ' its countdown.
        If locMess <> LastLineStr Then
            LastLineStr = locMess
            StatLines += 1
            ' Each line adds 15 to the text box height, plus one spare line, so three messages
            ' give 60.
            txtStatus.Height = (StatLines + 1) * 15
            Height = txtStatus.Top + txtStatus.Height + 100
            butClose.Top = txtStatus.Top + txtStatus.Height + 20
            StatStr += locMess + vbCrLf
            txtStatus.Text = StatStr
            txtStatus.Select(0, 0)
            Show()
            ' A timeout of 0 keeps the window open until Close is pressed; otherwise it hides
            ' after locTO timer ticks.
            If locTO = 0 Then
                butClose.Enabled = True
                tmrCloseStatus.Enabled = False
            Else
                CloseTick = locTO
                tmrCloseStatus.Enabled = True
            End If
        End If

    End Sub

    Private Sub butClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butClose.Click
        tmrCloseStatus.Enabled = False
        Visible = False
        Enabled = False
        StatLines = 0
        StatStr = ""
        LastLineStr = ""
    End Sub

    Private Sub tmrCloseStatus_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCloseStatus.Tick
        CloseTick -= 1
        If CloseTick = 0 Then
            tmrCloseStatus.Enabled = False
            Visible = False
            Enabled = False
            StatLines = 0
            StatStr = ""
            LastLineStr = ""
        End If
    End Sub

    Sub adjust_location()
        Dim TempTop, TempLeft As Integer

        ' Uses show_error's placement rules without adding text, and does nothing while the window
        ' is hidden.
        If Visible Then
            If SerialSupport.Visible Then
                TempTop = SerialSupport.Top + SerialSupport.Height / 2
                Top = TempTop
                TempLeft = (SerialSupport.Width - Width) / 2
                TempLeft = TempLeft + SerialSupport.Left
                Left = TempLeft
            ElseIf MVMonitor.Visible Then
                TempTop = MVMonitor.Top + MVMonitor.Height / 4
                Top = TempTop
                TempLeft = MVMonitor.Width / 2
                TempLeft = TempLeft + (TempLeft - Width) / 2 + MVMonitor.Left
                Left = TempLeft
            ElseIf MVConfig.Visible Then
                TempTop = MVConfig.Top + MVConfig.Height / 4
                Top = TempTop
                TempLeft = MVConfig.Width / 2
                TempLeft = TempLeft + (TempLeft - Width) / 2 + MVConfig.Left
                Left = TempLeft
            ElseIf MVStartup.Visible Then
                Top = MVStartup.Top
                Left = MVStartup.Left + MVStartup.Width + 50
            End If
            Show()
        End If
    End Sub

End Class
