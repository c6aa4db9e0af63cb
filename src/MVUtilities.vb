' Stores one register's description in slot index of ActiveTemplate and gives the same slot of
' ActiveData a blank value, then advances index so the next call fills the next slot. Both arrays
' must be sized before the first call. Option Compare Text makes string comparisons such as the
' Name test ignore case.
Option Compare Text
Option Explicit On

Imports System.Management
Imports System.Security.Cryptography
Imports System.ComponentModel
Imports System.Math
Imports System.Reflection


Partial Module MVUtilities


    ''' <summary>
    ''' ActiveTemplate and ActiveData are parallel: the same index describes the same register.
    ''' </summary>
    Public ActiveTemplate() As MV_TEMPLATE
    Public ActiveData() As MV_DATA

    ''' <summary>
    ''' index is ByRef because it is moved past the filled slot.
    ''' </summary>
    Public Sub fill_record(ByRef index As Int32, ByRef Name As String, ByVal Register As Integer _
                         , ByVal Change As Boolean, ByVal Format As DATA_TYPES _
                         , ByVal SecProcess As PROC_TYPE, ByVal ReadWrite As READ_WRITE _
                         , ByRef StrValue As String, ByRef NumValue As String, ByRef DispObj As Control _
                         , ByRef DefValue As String, ByVal Min As Single, ByVal Max As Single _
                         , ByVal DPPlaces As Byte, ByVal RegMap As Byte, ByRef ToolTip As String, ByRef PrintLabel As String _
                         , ByRef UnitsLabel As String, ByVal PrintGroup As PG, ByVal PrintSource As PRT_SRC _
                         , ByVal AddCRLF As Boolean)

        If Name = "CHB GTotalConvFactor" Then
        End If
        ActiveTemplate(index).Name = Name
        ActiveTemplate(index).Register = Register
        ActiveTemplate(index).DataFormat = Format
        ActiveTemplate(index).SecProcess = SecProcess
        ActiveTemplate(index).ReadWrite = ReadWrite
        ActiveTemplate(index).DispObj = DispObj
        ActiveTemplate(index).DefaultValue = DefValue
        ActiveTemplate(index).Maxvalue = Max
        ActiveTemplate(index).Minvalue = Min
        ActiveTemplate(index).DPPLaces = DPPlaces
        ActiveTemplate(index).RegMap = RegMap
        ActiveTemplate(index).TooTip = ToolTip
        ' Byte(20) allocates 21 elements, indices 0 through 20, each starting at zero.
        ActiveData(index).ByteValue = New Byte(20) {}
        ActiveData(index).StrValue = ""
        ActiveData(index).ByteValue(0) = &H0S
        ActiveData(index).ByteValue(1) = &H0S
        ActiveData(index).ByteValue(2) = &H0S
        ActiveData(index).ByteValue(3) = &H0S
        ' Register is copied into the data entry as well, so a value can be matched to its
        ' register without reading the template.
        ActiveData(index).Register = Register
        ActiveTemplate(index).PrintLabel = PrintLabel
        ActiveTemplate(index).UnitsLabel = UnitsLabel
        ActiveTemplate(index).PrintGroup = PrintGroup
        ActiveTemplate(index).PrintSource = PrintSource
        ActiveTemplate(index).AddCRLF = AddCRLF

        ' For example, a call with index 5 fills slot 5 and leaves index at 6.
        index += 1

    End Sub

End Module
