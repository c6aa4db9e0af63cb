' Stand-in for WMI (System.Management), a Windows service not to be had here. Only the
' operating system class is served: each instance reports this machine's OS version.
Namespace System.Management

    Public Class ManagementObject
        Private ReadOnly Props As New Collections.Generic.Dictionary(Of String, Object)
        Friend Sub New(values As Collections.Generic.Dictionary(Of String, Object))
            Props = values
        End Sub
        Public Function GetPropertyValue(propertyName As String) As Object
            Return Props(propertyName)
        End Function
    End Class

    Public Class ManagementClass
        Private ReadOnly ClassName As String
        Public Sub New(path As String)
            ClassName = path
        End Sub
        Public Function GetInstances() As Collections.Generic.List(Of ManagementObject)
            Dim list As New Collections.Generic.List(Of ManagementObject)
            If ClassName = "Win32_OperatingSystem" Then
                Dim values As New Collections.Generic.Dictionary(Of String, Object)
                values("Version") = Environment.OSVersion.Version.ToString()
                values("Caption") = Environment.OSVersion.VersionString
                list.Add(New ManagementObject(values))
            End If
            Return list
        End Function
    End Class

End Namespace
