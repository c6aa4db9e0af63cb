''' <summary>
''' Shows the running assembly's name and version when it loads, and hides the window instead of
''' closing it when OK is clicked.
''' </summary>
Public Class About

    Private Sub About_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim AssmName As Reflection.AssemblyName = Me.GetType.Assembly.GetName()

        Me.Text = "About " & AssmName.Name
        lblAboutName.Text = AssmName.Name
        lblAboutVersion.Text = "Version " & AssmName.Version.ToString()
    End Sub

    Private Sub butAboutOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles butAboutOK.Click
        ' Hiding keeps this form instance, so showing it again does not raise Load a second time.
        Me.Visible = False
    End Sub

End Class
