' Creates a desktop shortcut named from MVPAppName that starts the running executable and uses the
' icon file from its Resources folder, logging that icon path first.
Imports System.Runtime.InteropServices, System.IO, System.Text
Imports IWshRuntimeLibrary

Module MVPrivLabel

    Sub write_desktop_icon()
        Dim shell As New WshShell
        Dim icon_path As String
        Dim lnk As IWshShortcut

        ' DesktopDirectory is the current user's physical desktop folder, so the shortcut is made
        ' for this user only.
        icon_path = System.Environment.GetFolderPath(Environment.SpecialFolder.DesktopDirectory)
        lnk = shell.CreateShortcut(icon_path & "\" & MVPAppName & ".lnk")
        lnk.TargetPath = Application.ExecutablePath
        write_com_log_string("IconPath", Application.StartupPath & "\Resources\" & IconFileName)
        lnk.IconLocation = Application.StartupPath & "\Resources\" & IconFileName
        lnk.Save()
    End Sub

End Module
