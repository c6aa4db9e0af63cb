' Handles the grand-total count-down controls: choosing count-down writes 1 into the GTotalUpDown
' frame, enables the start-value box, and raises bits in the SendTotUpDownCount mask for sending.
Imports Microsoft.VisualBasic.PowerPacks
Imports System.Drawing.Drawing2D
Imports System.Threading.Thread
Imports System.Math
Imports Microsoft.Win32
Imports MVFileUtilities
Imports ModbusTCP
Partial Public Class MVConfig
    Inherits System.Windows.Forms.Form

    Private Sub radBRGTotalCountDown_Click(sender As Object, e As EventArgs) Handles radBRGTotalCountDown.Click
        Dim index, inttemp As Integer

        index = get_dataframe_index("GTotalUpDown")
        ' Byte 0 set to 1 selects count-down, and bit &H10 flags that mode change apart from the
        ' &H40 start-value bit.
        ActiveData(index).ByteValue(0) = 1
        txtBRGTCountDownStart.Enabled = True
        SendTotUpDownCount = SendTotUpDownCount Or &H10
    End Sub

    Private Sub txtBRGTCountDownStart_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtBRGTCountDownStart.KeyPress
        Dim KeyAscii As Byte

        KeyAscii = CByte(Asc(e.KeyChar))

        With txtBRGTCountDownStart
            .SelectionStart = proc_txt(txtBRGTCountDownStart, "GTCountDownStart", CByte(Asc(e.KeyChar)), txtBRGTCountDownStart.SelectionStart, txtBRGTCountDownStart.SelectionLength)
        End With
        ' Only Enter (13) raises the &H40 bit, and other keys just edit.
        If KeyAscii = 13 Then
            SendTotUpDownCount = SendTotUpDownCount Or &H40
        End If
        ' Marking the key handled stops the textbox inserting it, so text changes only through
        ' proc_txt.
        e.Handled = True
    End Sub

    Private Sub txtBRGTCountDownStart_Leave(sender As Object, e As EventArgs) Handles txtBRGTCountDownStart.Leave
        Dim index As Integer

        index = fixUtil.fix_DP(txtBRGTCountDownStart, "GTCountDownStart")
        txtBRGTCountDownStart.Select(index, 0)
        SendCountUpDnTO = 2     'reset to default value
        SendTotUpDownCount = SendTotUpDownCount Or &H40
    End Sub

End Class
