' Stand-in for the Windows Script Host object model (IWshRuntimeLibrary), not to be had here.
' A shortcut is saved as a small text file naming its target and icon, where asked; a missing
' folder is made, as the desktop shell has the desktop folder.
Namespace IWshRuntimeLibrary

    Public Interface IWshShortcut
        Property TargetPath As String
        Property IconLocation As String
        Sub Save()
    End Interface

    Friend Class Shortcut
        Implements IWshShortcut
        Private ReadOnly FullName As String
        Public Property TargetPath As String Implements IWshShortcut.TargetPath
        Public Property IconLocation As String Implements IWshShortcut.IconLocation
        Friend Sub New(path As String)
            FullName = path
        End Sub
        Public Sub Save() Implements IWshShortcut.Save
            Dim target As String = FullName.Replace("\"c, IO.Path.DirectorySeparatorChar)
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
            IO.File.WriteAllLines(target, {"Target=" & TargetPath, "Icon=" & IconLocation})
        End Sub
    End Class

    Public Class WshShell
        Public Function CreateShortcut(pathLink As String) As IWshShortcut
            Return New Shortcut(pathLink)
        End Function
    End Class

End Namespace
