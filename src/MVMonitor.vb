Imports System
Imports System.Timers
Imports System.IO

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class MVMonitor
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Every WithEvents control field below stays Nothing until InitializeComponent runs, so any
    ''' code that touches a control must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally makes sure the base form is disposed even if disposing the component
        ' container throws.
        Try
            ' When disposing is False the call comes from finalization, so managed objects are
            ' left alone. The container is Nothing when the form holds no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Public MonState As MON_STATES       'Monitor state

    ''' <summary>
    ''' Multiply by 100 to get milliseconds, for example 5 x 100 = 500 ms between updates.
    ''' </summary>
    Public Const MON_TIMER_INTERVAL As Integer = 5   'Update interval, in 100 msec units
    Public RforLog As Integer           'Resolution for logging
    ''' <summary>
    ''' These arrays are declared without a size and stay Nothing until assigned, so indexing them
    ''' earlier throws NullReferenceException.
    ''' </summary>
    Public RateDPStr() As String
    Public RateDPStr_forTemp() As String
    Public TotalDPStr() As String
    Public LogTime As Date              'storage for time
    Public LogHeader() As String        'Text for column identification of logged data
    Public SendStartBatch As Boolean    'Send Start Batch command to meter
    Public SendStopBatch As Boolean     'Send Stop Batch command to meter
    Public UpdateBusy As Boolean        'Flag to inhibit log timer events during log updates

    Public PWforTareSet As Boolean
    Public PWforTareReset As Boolean
    Public PWforCHBTareSet As Boolean

    Public LogAppend As Boolean
    Public ReqTareSet As Boolean
    Public ReqTareReset As Boolean
    Public ReqCHBTareSet As Boolean
    Public reqTotalReset As Boolean
    Public reqGTotalReset As Boolean
    Public reqCHBTotalReset As Boolean
    Public reqCHBGTotalReset As Boolean
    Public SendPreclose As Boolean
    Public TotalResetEnbFlag As Boolean
    Public GTotalResetEnbFlag As Boolean
    Public CHBTotalResetEnbFlag As Boolean
    Public CHBGTotalResetEnbFlag As Boolean
    Public GotoConfigFlag As Boolean
    ''' <summary>
    ''' A Byte holds only 0 to 255, and assigning a larger or negative Integer raises
    ''' OverflowException.
    ''' </summary>
    Public PresetIndex As Byte
    Public PrecloseIndex As Byte
    Public PresetName As String
    Public PrecloseName As String
    Public locFont As Drawing.Font

    ''' <summary>
    ''' StreamWriter buffers its output, so logged lines reach the file only on Flush or Close. The
    ''' Dispose override above does not touch this field.
    ''' </summary>
    Public LogStream As StreamWriter


End Class
