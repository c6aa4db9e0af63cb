' Stand-in for the Windows Installer object model (COM, not to be had here). Its types exist so
' that set_app_ID compiles; no ProgId reaches them, as on a machine without Windows Installer.
Namespace WindowsInstaller

    Public Class Installer
        Public Function OpenDatabase(datapath As String, openMode As Object) As Database
            Throw New NotSupportedException("Windows Installer is not available")
        End Function
    End Class

    Public Class Database
        Public Function OpenView(sql As String) As View
            Throw New NotSupportedException("Windows Installer is not available")
        End Function
    End Class

    Public Class View
        Public Sub Execute()
        End Sub
        Public Function Fetch() As Record
            Return Nothing
        End Function
        Public Sub Close()
        End Sub
    End Class

    Public Class Record
        Public ReadOnly Property StringData(field As Integer) As String
            Get
                Return ""
            End Get
        End Property
    End Class

End Namespace
